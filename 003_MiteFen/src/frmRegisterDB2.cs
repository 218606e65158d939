/*
 * A dialog built entirely in code that stores a DMS server IP and database name in the club
 * settings table tb_ywcs and then tries an ODBC connection built from them. The club connection
 * and database name passed in drive two helpers. GetValue fills the boxes while the form is being
 * constructed, and SetValue adds or updates one row per setting. Only after both values are saved
 * does the form point the MiteFen statics at the same club database, build the DMS connection
 * string, and open and close a connection. Success sets isSuccess and closes the form.
 */
using System;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;
using DBUtility;

namespace MiteFen
{
    /// <summary>
    /// DMS数据库注册：把DMS服务器IP和DMS数据库名存入会员库tb_ywcs，并测试与DMS的连接
    /// </summary>
    public class frmRegisterDB2 : Form
    {
        /// <summary>
        /// True only once the saved settings have produced a working connection; read it after the
        /// dialog closes.
        /// </summary>
        public bool isSuccess = false;
        private string strConn;
        private string strDBName;
        private TextBox txtIp = new TextBox();
        private TextBox txtDb = new TextBox();
        private Button btnOk = new Button();
        private Button btnCancel = new Button();

        public frmRegisterDB2(string conn, string dbName)
        {
            strConn = conn;
            strDBName = dbName;

            Text = "DMS数据库注册";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            StartPosition = FormStartPosition.CenterScreen;
            MaximizeBox = false;
            MinimizeBox = false;
            ClientSize = new Size(320, 130);
            Controls.Add(new Label { Text = "DMS服务器IP:", Location = new Point(20, 23), AutoSize = true });
            Controls.Add(new Label { Text = "DMS数据库名:", Location = new Point(20, 55), AutoSize = true });
            // The controls are named so they can be looked up by name. They are direct children of
            // the form, so a non-recursive Controls lookup finds them.
            txtIp.Name = "txtIp";
            txtIp.SetBounds(120, 20, 180, 21);
            txtDb.Name = "txtDb";
            txtDb.SetBounds(120, 52, 180, 21);
            btnOk.Name = "btnOk";
            btnOk.Text = "确定";
            btnOk.SetBounds(120, 90, 80, 25);
            btnOk.Click += btnOk_Click;
            btnCancel.Text = "取消";
            btnCancel.SetBounds(220, 90, 80, 25);
            btnCancel.Click += (s, e) => Close();
            Controls.AddRange(new Control[] { txtIp, txtDb, btnOk, btnCancel });
            AcceptButton = btnOk;
            CancelButton = btnCancel;

            // Reads the database while the form is being constructed, before it is shown. A failed
            // read leaves the box empty instead of throwing.
            txtIp.Text = GetValue("DMS服务器IP");
            txtDb.Text = GetValue("DMS数据库名");
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            if (txtIp.Text.Trim() == "" || txtDb.Text.Trim() == "")
            {
                MessageBox.Show("请输入DMS服务器IP和DMS数据库名！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            try
            {
                SetValue("DMS服务器IP", txtIp.Text.Trim());
                SetValue("DMS数据库名", txtDb.Text.Trim());
                // The statics are set before the connection string is built, so the string comes
                // from this form's club database.
                MiteFen.strConn = strConn;
                MiteFen.str_SvwName = strDBName;
                OdbcHelper.connectionString = MiteFen.GetConnectString_DMS();
                // Opening and closing at once is only a reachability test; no query is run.
                OdbcHelper.OpenConnect();
                OdbcHelper.CloseConnect();
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("注册DMS失败,请确认数据库信息是否正确", ex.ToString());
                MessageBox.Show("连接DMS数据库失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            isSuccess = true;
            MessageBox.Show("注册DMS成功! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
            Close();
        }

        private string GetValue(string name)
        {
            try
            {
                using (SqlConnection conn = new SqlConnection(strConn))
                using (SqlCommand cmd = new SqlCommand("select fcsvalue from " + strDBName + ".dbo.tb_ywcs where fcsmc=@fcsmc", conn))
                {
                    cmd.Parameters.AddWithValue("@fcsmc", name);
                    conn.Open();
                    // A missing row makes ExecuteScalar return null, and a NULL value comes back
                    // as DBNull. Convert.ToString turns both into an empty string.
                    return Convert.ToString(cmd.ExecuteScalar()).Trim();
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("读取" + name + "错误", ex.ToString());
                return "";
            }
        }

        private void SetValue(string name, string value)
        {
            using (SqlConnection conn = new SqlConnection(strConn))
            using (SqlCommand cmd = new SqlCommand("select count(1) from " + strDBName + ".dbo.tb_ywcs where fcsmc=@fcsmc", conn))
            {
                cmd.Parameters.AddWithValue("@fcsmc", name);
                // Both parameters are added up front so the same command can run the update or the
                // insert after the count. The count query ignores @fcsvalue.
                cmd.Parameters.AddWithValue("@fcsvalue", value);
                conn.Open();
                // Example: on first registration there is no DMS服务器IP row, so the count is 0 and
                // an insert adds it with type CLUB and the name copied into fsm. The next
                // registration finds a count of 1 and updates the row instead.
                cmd.CommandText = Convert.ToInt32(cmd.ExecuteScalar()) > 0
                    ? "update " + strDBName + ".dbo.tb_ywcs set fcsvalue=@fcsvalue where fcsmc=@fcsmc"
                    : "insert into " + strDBName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB',@fcsmc,@fcsvalue,@fcsmc)";
                cmd.ExecuteNonQuery();
            }
        }
    }
}
