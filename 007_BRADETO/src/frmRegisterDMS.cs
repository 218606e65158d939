/*
 * Lets the user enter the DMS server, database, user and password, stores them in the club
 * database, and checks that the DMS can be reached. On load the saved settings come from
 * BRADETOCls.GetConnectString_DMS and are split into the four boxes. Register saves each value
 * through SetValue, then runs a test query on the rebuilt DMS connection. isSuccess becomes true
 * only when saving and the query both succeed.
 */
using System;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace BRADETO
{
    /// <summary>
    /// 维修系统注册：把DMS服务器地址、数据库名称、用户名、密码存入会员库tb_ywcs，并测试与DMS的连接
    /// </summary>
    public partial class frmRegisterDMS : Form
    {
        /// <summary>
        /// Read by the caller after the form closes; it stays false on cancel, on an empty field or
        /// on a failed save or connection.
        /// </summary>
        public bool isSuccess = false;

        public frmRegisterDMS()
            : this(BRADETOCls.strConn, BRADETOCls.str_SvwName)
        {
        }

        /// <summary>
        /// The two values are static on BRADETOCls, so constructing this form changes them for
        /// every later user; the parameterless constructor passes the current values back and so
        /// leaves them as they are.
        /// </summary>
        public frmRegisterDMS(string conn, string svwname)
        {
            InitializeComponent();
            BRADETOCls.strConn = conn;
            BRADETOCls.str_SvwName = svwname;
        }

        //窗体加载：显示已保存的连接信息（没有的参数行由GetConnectString_DMS补上）
        private void frmRegisterDMS_Load(object sender, EventArgs e)
        {
            try
            {
                // A string the builder cannot parse throws, which is logged and leaves the boxes
                // empty.
                SqlConnectionStringBuilder scsb = new SqlConnectionStringBuilder(BRADETOCls.GetConnectString_DMS());
                txtServer.Text = scsb.DataSource;
                txtDatabase.Text = scsb.InitialCatalog;
                txtUser.Text = scsb.UserID;
                txtPassword.Text = scsb.Password;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("读取DMS注册信息失败", ex.ToString());
            }
        }

        //注册按钮：保存后用保存的信息连接DMS
        private void btnRegist_Click(object sender, EventArgs e)
        {
            // The password is not checked, so an empty password is saved.
            if (txtServer.Text.Trim() == "" || txtDatabase.Text.Trim() == "" || txtUser.Text.Trim() == "")
            {
                MessageBox.Show("请输入DMS服务器地址、数据库名称和用户名！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            try
            {
                // The values are saved before the connection test, so a failed test still leaves
                // them stored.
                SetValue("SRT服务器地址", txtServer.Text.Trim());
                SetValue("SRT数据库名称", txtDatabase.Text.Trim());
                SetValue("SRT用户名", txtUser.Text.Trim());
                SetValue("SRT密码", txtPassword.Text.Trim());
                DBUtility.DbHelperSQL.GetSingle("SELECT GETDATE()", BRADETOCls.GetConnectString_DMS());
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("注册DMS失败,请确认数据库信息是否正确", ex.ToString());
                MessageBox.Show("连接DMS数据库失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            isSuccess = true;
            MessageBox.Show("注册DMS成功! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
            Close();
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// Only an update is run, so a setting whose row does not exist in tb_ywcs is not saved and
        /// no error is raised.
        /// </summary>
        private static void SetValue(string name, string value)
        {
            using (SqlConnection conn = new SqlConnection(BRADETOCls.strConn))
            using (SqlCommand cmd = new SqlCommand("update " + BRADETOCls.str_SvwName + ".dbo.tb_ywcs set fcsvalue=@fcsvalue where fcsmc=@fcsmc", conn))
            {
                cmd.Parameters.AddWithValue("@fcsvalue", value);
                cmd.Parameters.AddWithValue("@fcsmc", name);
                conn.Open();
                cmd.ExecuteNonQuery();
            }
        }
    }
}
