/*
 * A dockable form that edits the three credential rows in tb_ywcs and checks them with a login. On
 * load it disables itself if PublicClass.ConnectString is blank. Otherwise it makes sure the
 * parameter rows exist, inserting blank ones, and fills the text boxes from rows already present.
 * Register checks that all three fields are filled, writes them with UPDATE statements, then calls
 * PublicClass.LoginSuccess, which reads the same rows back. The updates therefore have to come
 * first, and the values stay saved even when the login check fails.
 */
using System;
using System.Data;
using System.Text;
using System.Windows.Forms;

namespace VALRABEX
{
    public partial class frmRegisterDMS : WeifenLuo.WinFormsUI.Docking.DockContent
    {
        #region "初始化窗体"
        public frmRegisterDMS()
        {
            InitializeComponent();
        }

        //窗体加载
        private void frmRegisterDMS_Load(object sender, EventArgs e)
        {
            if (PublicClass.ConnectString.Trim() == "")
            {
                // Disabling the whole form also disables the toolbar, so neither Register nor
                // Cancel can run without a connection.
                Enabled = false;
                MessageBox.Show("系统连接未初始化!", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
            else
            {
                ReadTxtLogin();
            }
        }

        //查询DMS系统的配置
        private void ReadTxtLogin()
        {
            DataSet ds_Select;
            // The integration-type row is only created here with a fixed value; the form does not
            // show it.
            string sql = "select * from " + PublicClass.strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='对接DMS系统'";
            ds_Select = DBUtility.DbHelperSQL.Query(sql, PublicClass.ConnectString);
            if (ds_Select.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + PublicClass.strDBName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','对接DMS系统','上海通用','对接DMS系统类型')";
                int i_SELECT = DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            sql = "select * from " + PublicClass.strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS用户名'";
            ds_Select = DBUtility.DbHelperSQL.Query(sql, PublicClass.ConnectString);
            // Inserting a blank row when none exists gives the later UPDATE statements in
            // btnRegist_Click a row to change; without it they would affect zero rows.
            if (ds_Select.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + PublicClass.strDBName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','DMS用户名','','DMS系统的用户名')";
                int i_SELECT = DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            else
            {
                // If duplicate rows exist, only the first one fills the box.
                TxtUsername.Text = ds_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            sql = "select * from " + PublicClass.strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS密码'";
            ds_Select = DBUtility.DbHelperSQL.Query(sql, PublicClass.ConnectString);
            if (ds_Select.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + PublicClass.strDBName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','DMS密码','','DMS系统的密码')";
                int i_SELECT = DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            else
            {
                TxtPassword.Text = ds_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            sql = "select * from " + PublicClass.strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS站编号'";
            ds_Select = DBUtility.DbHelperSQL.Query(sql, PublicClass.ConnectString);
            if (ds_Select.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + PublicClass.strDBName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','DMS站编号','','DMS系统的站编号')";
                int i_SELECT = DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            else
            {
                txtSSTNO.Text = ds_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
        }
        #endregion

        #region "窗体方法"
        //取消按钮
        private void btnExit_Click(object sender, EventArgs e)
        {
            // Close is followed by an explicit Dispose of the form.
            Close();
            Dispose();
        }

        //注册按钮
        private void btnRegist_Click(object sender, EventArgs e)
        {
            try
            {
                // Fields are checked in the order site number, user name, password, and focus
                // moves to the first empty one.
                if (txtSSTNO.Text.Trim() == "")
                {
                    MessageBox.Show("请输入网点编号！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    txtSSTNO.Focus();
                    return;
                }
                if (TxtUsername.Text.Trim() == "")
                {
                    MessageBox.Show("请输入DMS登陆用户名！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    TxtUsername.Focus();
                    return;
                }
                if (TxtPassword.Text.Trim() == "")
                {
                    MessageBox.Show("请输入DMS登陆用户的密码！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    TxtPassword.Focus();
                    return;
                }
                string sql = string.Empty;
                // Single quotes are doubled for the SQL literal, so "ab'c" is stored as "ab'c",
                // unlike PublicClass.ChkSQL, which strips them. The designer sets the password box
                // to upper case, so the password is stored in capitals.
                sql = "update " + PublicClass.strDBName + ".dbo.tb_ywcs set fcsvalue='" + TxtUsername.Text.Trim().Replace("'", "''") + "'  where fcsmc='DMS用户名' ";
                DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
                sql = "update " + PublicClass.strDBName + ".dbo.tb_ywcs set fcsvalue='" + TxtPassword.Text.Trim().Replace("'", "''") + "'  where fcsmc='DMS密码' ";
                DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
                sql = "update " + PublicClass.strDBName + ".dbo.tb_ywcs set fcsvalue='" + txtSSTNO.Text.Trim().Replace("'", "''") + "' where fcsmc='DMS站编号' ";
                DBUtility.DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);

                StringBuilder builder = new StringBuilder();
                builder.Append("action=loginASC&");
                builder.Append("username=" + TxtUsername.Text.Trim() + "&");
                builder.Append("password=" + TxtPassword.Text.Trim() + "&");
                builder.Append("factoryid=" + txtSSTNO.Text.Trim());

                // LoginSuccess rereads the rows written just above, so this tests exactly what was
                // saved; a non-empty result is its error text, appended to the prompt.
                string strXml = PublicClass.LoginSuccess();
                if (!string.IsNullOrEmpty(strXml))
                {
                    MessageBox.Show("设置失败,您设置的帐号：" + strXml, "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }

                MessageBox.Show("设置成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);

            }
            catch (Exception)
            {
                // Exceptions reaching this catch come from the database updates or the checks
                // above; LoginSuccess handles its own exceptions and returns text instead.
                MessageBox.Show("设置失败！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Error);
            }
        }
        #endregion
    }
}
