/*
 * Lets the user enter a Crs server, database, user and password, writes each into the club
 * settings table tb_ywcs, and then tests the saved settings by running a trivial query through
 * CrsCls.GetConnectString_DMS. The constructor points the shared statics CrsCls.strConn and
 * str_SvwName at the club database. SetValue and the connection-string builder both go through
 * those statics, so the form has to be built before either runs. On a successful register the form
 * sets isSuccess and closes.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace Crs
{
    /// <summary>
    /// Crs系统注册：把Crs服务器地址、数据库名称、用户名、密码存入会员库tb_ywcs，并测试与Crs的连接
    /// </summary>
    public partial class frmRegisterDMS : Form
    {
        /// <summary>
        /// Set only after the connection test passes; callers read it once the form has closed.
        /// </summary>
        public bool isSuccess = false;

        public frmRegisterDMS()
            : this(CrsCls.strConn, CrsCls.str_SvwName)
        {
        }

        public frmRegisterDMS(string conn, string svwname)
        {
            InitializeComponent();
            // These are process-wide statics, so building this form sends every later CrsCls call
            // to the given club database.
            CrsCls.strConn = conn;
            CrsCls.str_SvwName = svwname;
        }

        //窗体加载：显示已保存的连接信息（没有的参数行由GetConnectString_DMS补上）
        private void frmRegisterDMS_Load(object sender, EventArgs e)
        {
            try
            {
                SqlConnectionStringBuilder scsb = new SqlConnectionStringBuilder(CrsCls.GetConnectString_DMS());
                txtServer.Text = scsb.DataSource;
                txtDatabase.Text = scsb.InitialCatalog;
                txtUser.Text = scsb.UserID;
                txtPassword.Text = scsb.Password;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("读取Crs注册信息失败", ex.ToString());
            }
        }

        //注册按钮：保存后用保存的信息连接Crs
        private void btnRegist_Click(object sender, EventArgs e)
        {
            // Only the password may be blank.
            if (txtServer.Text.Trim() == "" || txtDatabase.Text.Trim() == "" || txtUser.Text.Trim() == "")
            {
                MessageBox.Show("请输入Crs服务器地址、数据库名称和用户名！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            // Each SetValue opens its own connection and there is no transaction, so a failure
            // partway through leaves the earlier values saved.
            try
            {
                SetValue("Crs服务器地址", txtServer.Text.Trim());
                SetValue("Crs数据库名称", txtDatabase.Text.Trim());
                SetValue("Crs用户名", txtUser.Text.Trim());
                SetValue("Crs密码", txtPassword.Text.Trim());
                // The query runs on the string rebuilt from the stored rows, not on the text
                // boxes, so it checks what was actually saved.
                DBUtility.DbHelperSQL.GetSingle("SELECT GETDATE()", CrsCls.GetConnectString_DMS());
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("注册Crs失败,请确认数据库信息是否正确", ex.ToString());
                MessageBox.Show("连接Crs数据库失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                // On failure the form stays open with isSuccess false, so the user can correct the
                // values.
                return;
            }
            isSuccess = true;
            MessageBox.Show("注册Crs成功! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
            Close();
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            Close();
        }

        private static void SetValue(string name, string value)
        {
            // This only updates: a name with no row in tb_ywcs affects nothing and raises no
            // error.
            using (SqlConnection conn = new SqlConnection(CrsCls.strConn))
            using (SqlCommand cmd = new SqlCommand("update " + CrsCls.str_SvwName + ".dbo.tb_ywcs set fcsvalue=@fcsvalue where fcsmc=@fcsmc", conn))
            {
                cmd.Parameters.AddWithValue("@fcsvalue", value);
                cmd.Parameters.AddWithValue("@fcsmc", name);
                conn.Open();
                cmd.ExecuteNonQuery();
            }
        }
    }
}
