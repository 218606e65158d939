/*
 * Form that sends one text to the customer in row 0 of the table the caller passes. The
 * constructor loads the templates of the given type into models in the same order as the subject
 * combo items, so SelectedIndex indexes models directly. Sending runs a chain of checks (account,
 * content, balance, segment count, confirmation, phone format). It then fills the template with
 * fields from the row and sends the text. If the gateway returns "0", Save writes the send record
 * and the customer's SMS number in one transaction.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace SendMessage
{
    /// <summary>
    /// 单人发送: one text to the one customer of the card issue or settlement the caller passes
    /// (the first row of dt, columns as for MessageSend_Batch).
    /// </summary>
    public partial class MessageSend_single : Form
    {
        /// <summary>
        /// The caller's table; only row 0 is read, both for display and for the send.
        /// </summary>
        DataTable dataTable = null;
        DataTable models = new DataTable();
        string strDxlb = string.Empty;
        string strConn = string.Empty;
        /// <summary>
        /// Set only when a template is selected; it is saved as fsubject, so it stays empty if no
        /// subject was chosen.
        /// </summary>
        string subject = string.Empty;
        string DBName = string.Empty;

        public MessageSend_single()
        {
            InitializeComponent();
        }

        public MessageSend_single(DataTable dt, string conn, string dxlb, string strDBName)
        {
            InitializeComponent();
            dataTable = dt;
            strDxlb = dxlb;
            strConn = conn;
            DBName = strDBName;
            txtDxlb.Text = dxlb;
            SqlDataAdapter da = new SqlDataAdapter("select fsubject,fcontent,fstatus from Sys_info_model where ftype=@ftype", conn);
            da.SelectCommand.Parameters.AddWithValue("@ftype", dxlb);
            da.Fill(models);
            for (int i = 0; i < models.Rows.Count; i++)
            {
                cboSubject.Items.Add(models.Rows[i]["fsubject"].ToString());
                //默认模板
                if (models.Rows[i]["fstatus"].ToString().Trim() == "T")
                {
                    cboSubject.Text = models.Rows[i]["fsubject"].ToString();
                }
            }
            // dt needs at least one row with khmc, pzh and fssjhm columns.
            DataRow row = dt.Rows[0];
            txtKhmc.Text = row["khmc"].ToString();
            txtPzh.Text = row["pzh"].ToString();
            txtFssjhm.Text = row["fssjhm"].ToString();
        }

        private void cboSubject_SelectedIndexChanged(object sender, EventArgs e)
        {
            subject = models.Rows[cboSubject.SelectedIndex]["fsubject"].ToString();
            txtDxnr.Text = models.Rows[cboSubject.SelectedIndex]["fcontent"].ToString();
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            if (SendMessage.sn == "")
            {
                MessageBox.Show("未开通短信权限，请和软件供应商联系！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (string.IsNullOrEmpty(txtDxnr.Text))
            {
                MessageBox.Show("短信内容不能为空！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                txtDxnr.Focus();
                return;
            }
            string strResult = string.Empty;
            int balance = SendMessage.GetBalance(ref strResult);
            // A balance of zero or below stops the send and shows whatever GetBalance put in
            // strResult.
            if (balance <= 0)
            {
                MessageBox.Show(strResult, "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            int contentNum = SendMessage.GetContentNum(txtDxnr.Text.Trim());
            // GetContentNum gives the number of billed messages for the text. When it is over 1,
            // the user must confirm the extra charge stated in the prompt.
            if (contentNum > 1)
            {
                if (MessageBox.Show("短信内容超过70个字符将按照" + contentNum + "条计算，是否继续？", "系统提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.Cancel)
                {
                    return;
                }
            }
            if (MessageBox.Show("确认发送？", "系统提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) != DialogResult.OK)
            {
                return;
            }
            string fssjhm = txtFssjhm.Text.Trim();
            // Accepts exactly 11 digits starting with 1: "13800000001" passes, while "0571" or a
            // 12-digit number fails.
            if (!SendMessage.CheckRegData(fssjhm, "^(1[\\d]{10})$"))
            {
                MessageBox.Show("发送失败,请检查手机号是否正确！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            try
            {
                DataRow row = dataTable.Rows[0];
                // The template is filled from the row's rq, jxs, ljxf, csjf, ljjf, yk, sjk and
                // sxjf values. The same filled text is sent and later saved.
                string content = SendMessage.ReplaceContent(strDxlb, txtDxnr.Text.Trim(), row["rq"].ToString(), row["jxs"].ToString(), row["ljxf"].ToString(),
                    row["csjf"].ToString(), row["ljjf"].ToString(), row["yk"].ToString(), row["sjk"].ToString(), row["sxjf"].ToString());
                string returnStatus = SendMessage.send_single(fssjhm, content);
                // "0" is the success code; any other code is shown to the user, and the form stays
                // open so they can retry.
                if (returnStatus == "0")
                {
                    Save(row, fssjhm, content);
                    MessageBox.Show("发送成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    this.Close();
                }
                else
                {
                    MessageBox.Show("发送失败[错误码:" + returnStatus + "],请重试！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show("发送失败,请重试！[" + ex + "]", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
            }
        }

        /// <summary>
        /// 记录发送的短信并更新客户短信手机号，同一事务
        /// </summary>
        private void Save(DataRow row, string fssjhm, string content)
        {
            // All three statements share one connection and transaction. If any of them throws,
            // Commit is not reached and disposing the connection leaves the transaction
            // uncommitted.
            using (SqlConnection cn = new SqlConnection(strConn))
            {
                cn.Open();
                SqlTransaction tran = cn.BeginTransaction();
                Execute(tran, "update tb_card_member set fmobilemsg=@fssjhm where fmcardno=@cardno and fcmpno=@groupCode", row, fssjhm, content);
                Execute(tran, "update " + DBName + ".dbo.tb_cl set fmobilemsg=@fssjhm where fpzh=@pzh", row, fssjhm, content);
                // The record is stored with fstatus '0' and ffslx 0, and it keeps both the number
                // actually sent to (fsendmobile) and the row's sjhm (fmobile).
                Execute(tran, "insert into tb_sendMessage(fcmpno,ftype,fsubject,fcontent,fsendmobile,fkhmc,fpzh,fdph,flxr,flxdh,fmobile,fsendtime,fsendperson,fdxph,fstatus,ffslx,fmcardno)" +
                    " values(@cmpno,@dxlb,@subject,@content,@fssjhm,@khmc,@pzh,@dph,@lxr,@lxdh,@sjhm,@sendtime,@sendperson,@dxph,'0',0,@cardno)", row, fssjhm, content);
                tran.Commit();
            }
        }

        /// <summary>
        /// Adds only the parameters whose names occur in sql, so one helper serves all three
        /// statements. Each row column that a statement names must exist in the row.
        /// </summary>
        private void Execute(SqlTransaction tran, string sql, DataRow row, string fssjhm, string content)
        {
            SqlCommand cmd = new SqlCommand(sql, tran.Connection, tran);
            foreach (string col in new string[] { "cmpno", "khmc", "pzh", "dph", "lxr", "lxdh", "sjhm", "sendperson", "dxph", "cardno", "groupCode" })
            {
                if (sql.Contains("@" + col)) cmd.Parameters.AddWithValue("@" + col, row[col].ToString());
            }
            // sendtime is stored as text in the row and parsed to a DateTime here; DateTime.Parse
            // throws FormatException when the value is not a date.
            if (sql.Contains("@sendtime")) cmd.Parameters.AddWithValue("@sendtime", DateTime.Parse(row["sendtime"].ToString()));
            if (sql.Contains("@dxlb")) cmd.Parameters.AddWithValue("@dxlb", strDxlb);
            if (sql.Contains("@subject")) cmd.Parameters.AddWithValue("@subject", subject);
            if (sql.Contains("@content")) cmd.Parameters.AddWithValue("@content", content);
            if (sql.Contains("@fssjhm")) cmd.Parameters.AddWithValue("@fssjhm", fssjhm);
            cmd.ExecuteNonQuery();
        }
    }
}
