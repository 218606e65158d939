/*
 * Shows a supplied table of pending text-message reminders in a grid, lets the user tick rows,
 * sends the ticked ones as one batch through SendMessage, and then records the results in the
 * database. The three-argument constructor binds the grid columns to fields of that table. Ticks
 * are stored as "√" in the table's fchoice column. Cell clicks and the select-all box write the
 * grid and the table together. btnOk_Click checks permission, the selection, the balance and a
 * confirmation. It then builds comma-joined lists of numbers and contents and sends them. Only
 * when the send result is "0" does it gather SQL statements for each ticked row and run them all
 * in one call. It assumes grid row i shows table row i.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Data;
using DBUtility;

namespace SendMessage
{
    public partial class MessageSend_Reissue : Form
    {
        /// <summary>
        /// This constructor leaves dataTable null, so the send and select-all handlers depend on
        /// the three-argument constructor being used instead.
        /// </summary>
        public MessageSend_Reissue()
        {
            InitializeComponent();
        }

        #region Fields (8)
        /// <summary>
        /// Table bound to the grid; its fchoice column holds "√" for ticked rows and "" otherwise,
        /// and btnOk_Click counts ticks from here.
        /// </summary>
        DataTable dataTable = null;
        /// <summary>
        /// Connection string passed to every DbHelperSQL call and to SendMessage.GetSysDataTime.
        /// </summary>
        string strConn = string.Empty;
        string subject = string.Empty;
        /// <summary>
        /// Overwritten with each ticked row's colgroupCode while statements are built, so it is
        /// keyed per row and ends holding the last row's value.
        /// </summary>
        string groupCode = string.Empty;
        string userName = string.Empty;
        /// <summary>
        /// Set from each row's send person just before that row's tb_sendMessage update is written.
        /// </summary>
        string sperson = string.Empty;
        /// <summary>
        /// Database name placed in front of ".dbo.tb_cl" in the mobile-number update, inserted
        /// without quoting.
        /// </summary>
        string DBName = string.Empty;
        /// <summary>
        /// Scratch buffer reused for every statement; each value is copied into the list right
        /// after it is built.
        /// </summary>
        string strsql = string.Empty;
        #endregion Fields

        #region Constructors (1)
        /// <summary>
        /// Stores the table, connection string and database name, maps each designer column to a
        /// table field by name, and binds the table last. colGsqye gets no DataPropertyName, so it
        /// shows no table data.
        /// </summary>
        public MessageSend_Reissue(System.Data.DataTable dt, string conn, string strDBName)
        {
            InitializeComponent();
            dataTable = dt;
            strConn = conn;
            DBName = strDBName;
            // Must be set before DataSource is assigned below; otherwise binding would add an
            // extra grid column for every table field.
            this.dgvMessage.AutoGenerateColumns = false;
            this.colChoice.DataPropertyName = "fchoice";
            this.colkhmc.DataPropertyName = "khmc";
            this.colPzh.DataPropertyName = "pzh";
            this.colDph.DataPropertyName = "dph";
            this.colLxr.DataPropertyName = "lxr";
            this.colLxdh.DataPropertyName = "lxdh";
            this.colSjhm.DataPropertyName = "sjhm";
            this.colFssjhm.DataPropertyName = "fssjhm";
            this.colrq.DataPropertyName = "rq";
            this.coljxs.DataPropertyName = "jxs";
            this.colljxf.DataPropertyName = "ljxf";
            this.colcsjf.DataPropertyName = "csjf";
            this.colljjf.DataPropertyName = "ljjf";
            this.colyk.DataPropertyName = "yk";
            this.colsjk.DataPropertyName = "sjk";
            this.colsxjf.DataPropertyName = "sxjf";
            this.colsendtime.DataPropertyName = "sendtime";
            this.colsendperson.DataPropertyName = "sendperson";
            this.colcmpno.DataPropertyName = "cmpno";
            this.coldxph.DataPropertyName = "dxph";
            this.colgroupCode.DataPropertyName = "groupCode";
            this.colCardno.DataPropertyName = "cardno";
            this.colContent.DataPropertyName = "content";
            this.colDxlb.DataPropertyName = "dxlb";
            this.colFid.DataPropertyName = "fid";
            // Binding happens after all DataPropertyName mappings are in place, and adding the
            // rows fires dgvMessage_RowsAdded, which numbers the row headers.
            this.dgvMessage.DataSource = dt;
        }
        #endregion Constructors

        #region Methods (7)

        /// <summary>
        /// 退出
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// SQL 字符串转义
        /// </summary>
        /// <param name="value"></param>
        /// <returns></returns>
        private static string QuoteSql(string value)
        {
            // Doubles each single quote so a value can sit inside a quoted SQL literal, e.g.
            // O'Neil becomes O''Neil; null is returned as null.
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// 发送事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnOk_Click(object sender, EventArgs e)
        {
            // Moves focus off the grid so that an edit still open in an editable cell, such as the
            // send-number column, ends before the cells are read.
            textBox1.Focus();
            // Number of ticked rows; it is compared with the message balance further down.
            int fs = 0;
            // An empty serial string is treated as no messaging permission, and the handler stops
            // before doing anything else.
            if (SendMessage.sn == "")
            {
                MessageBox.Show("未开通短信权限，请和软件供应商联系！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            if (dataTable.Rows.Count > 0)
            {
                bool bs = false;
                // Ticks are counted from the table rather than the grid, which is why both
                // selection handlers keep the fchoice column in step.
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    if (dataTable.Rows[i]["fchoice"].ToString() == "√")
                    {
                        bs = true;
                        fs++;
                    }
                }
                if (bs == false)
                {
                    MessageBox.Show("请选择要发送短信的客户！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                    return;
                }
            }
            else
            {
                MessageBox.Show("没有需要发送短信的客户！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            string res = string.Empty;
            // GetBalance returns the remaining message count and fills res with text; when the
            // count is zero or less, that text is shown and nothing is sent.
            int balance = SendMessage.GetBalance(ref res);
            if (balance <= 0)//判断余额
            {
                MessageBox.Show(res, "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            else
            {
                // Every ticked row counts against the balance, even one whose number later fails
                // the pattern; for example, 5 ticked rows and a balance of 3 leads to the refusal
                // message.
                if (fs <= balance)
                {

                    if (MessageBox.Show("确认发送？", "系统提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.OK)
                    {
                        string fssjhm = string.Empty;
                        string Fcontent = string.Empty;
                        string fstatus = string.Empty;
                        // This first pass only builds the batch. The loop bound comes from the
                        // table, but the cells are read from the grid row with the same index.
                        for (int i = 0; i < dataTable.Rows.Count; i++)
                        {
                            if (dgvMessage.Rows[i].Cells["colChoice"].Value.ToString().Trim() == "√")
                            {
                                string frq = dgvMessage.Rows[i].Cells["colrq"].Value.ToString();
                                string fjxs = dgvMessage.Rows[i].Cells["coljxs"].Value.ToString();
                                string fljxf = dgvMessage.Rows[i].Cells["colljxf"].Value.ToString();
                                string fcsjf = dgvMessage.Rows[i].Cells["colcsjf"].Value.ToString();
                                string fljjf = dgvMessage.Rows[i].Cells["colljjf"].Value.ToString();
                                string fyk = dgvMessage.Rows[i].Cells["colyk"].Value.ToString();
                                string fsjk = dgvMessage.Rows[i].Cells["colsjk"].Value.ToString();
                                string fsxjf = dgvMessage.Rows[i].Cells["colsxjf"].Value.ToString();
                                string fcontent = dgvMessage.Rows[i].Cells["colContent"].Value.ToString();
                                string fsjhm = dgvMessage.Rows[i].Cells["colSjhm"].Value.ToString();
                                // Uses the editable send-number column when it has text and falls
                                // back to the contact phone otherwise. Convert.ToString turns a
                                // null or DBNull cell into "", so such a cell takes the fallback.
                                string sjhm = string.Empty;
                                if (!string.IsNullOrEmpty(Convert.ToString(dgvMessage.Rows[i].Cells["colFssjhm"].Value)))
                                {
                                    sjhm = dgvMessage.Rows[i].Cells["colFssjhm"].Value.ToString();
                                }
                                else
                                {
                                    sjhm = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString();
                                }
                                // The pattern accepts exactly 11 digits starting with 1, so
                                // 13800000000 passes and 010-1234567 does not. Only passing rows
                                // join the batch, with numbers and contents appended in the same
                                // order so the nth number pairs with the nth content.
                                if (SendMessage.CheckRegData(sjhm, @"^(1[\d]{10})$"))
                                {
                                    fstatus = "0";
                                    fssjhm = fssjhm + sjhm + ",";
                                    Fcontent = Fcontent + fcontent + ",";
                                }
                            }
                        }
                        if (!string.IsNullOrEmpty(fssjhm))
                        {
                            // Drops the trailing separator, e.g. "a,b," becomes "a,b"; the same is
                            // done for the content list below.
                            fssjhm = fssjhm.Remove(fssjhm.LastIndexOf(","), 1);
                        }
                        if (!string.IsNullOrEmpty(Fcontent))
                        {
                            Fcontent = Fcontent.Remove(Fcontent.LastIndexOf(","), 1);
                        }
                        try
                        {
                            // Collects every statement for this send so that all of them are
                            // handed to DbHelperSQL.ExecuteSqlTran together at the end.
                            List<string> list = new List<string>();
                            // An empty list here means no ticked row had a number matching the
                            // pattern, so nothing is sent or written.
                            if (string.IsNullOrEmpty(fssjhm))
                            {
                                MessageBox.Show("发送失败,请检查手机号是否正确！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                return;
                            }
                            // The return value "0" is treated as success; any other string is
                            // shown to the user as an error code and no database writes happen.
                            string FSfid = SendMessage.send_Batch(fssjhm, Fcontent);
                            if (FSfid == "0")
                            {
                                // The second pass reads the same ticked rows again, now trimming
                                // each value, and turns them into update and insert statements.
                                for (int i = 0; i < dataTable.Rows.Count; i++)
                                {
                                    if (dgvMessage.Rows[i].Cells["colChoice"].Value.ToString().Trim() == "√")
                                    {
                                        string gkhmc = dgvMessage.Rows[i].Cells["colkhmc"].Value.ToString().Trim();
                                        string gpzh = dgvMessage.Rows[i].Cells["colPzh"].Value.ToString().Trim();
                                        string gdph = dgvMessage.Rows[i].Cells["colDph"].Value.ToString().Trim();
                                        string glxr = dgvMessage.Rows[i].Cells["colLxr"].Value.ToString().Trim();
                                        string glxdh = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString().Trim();

                                        string frq = dgvMessage.Rows[i].Cells["colrq"].Value.ToString().Trim();
                                        // Reformats the date as yyyy-MM-dd so it matches
                                        // convert(char(10),flimitdate,120), which also produces a
                                        // ten-character year-month-day string.
                                        if (!string.IsNullOrEmpty(frq))
                                        {
                                            frq = Convert.ToDateTime(frq).ToString("yyyy-MM-dd").Trim();
                                        }
                                        string fjxs = dgvMessage.Rows[i].Cells["coljxs"].Value.ToString().Trim();
                                        string fljxf = dgvMessage.Rows[i].Cells["colljxf"].Value.ToString().Trim();
                                        string fcsjf = dgvMessage.Rows[i].Cells["colcsjf"].Value.ToString().Trim();
                                        string fljjf = dgvMessage.Rows[i].Cells["colljjf"].Value.ToString().Trim();
                                        string fyk = dgvMessage.Rows[i].Cells["colyk"].Value.ToString().Trim();
                                        string fsjk = dgvMessage.Rows[i].Cells["colsjk"].Value.ToString().Trim();
                                        string fsxjf = dgvMessage.Rows[i].Cells["colsxjf"].Value.ToString().Trim();
                                        string fsendno = dgvMessage.Rows[i].Cells["colcmpno"].Value.ToString().Trim();
                                        string fsendperson = dgvMessage.Rows[i].Cells["colsendperson"].Value.ToString().Trim();
                                        string fdxph = dgvMessage.Rows[i].Cells["coldxph"].Value.ToString().Trim();
                                        string fadddate = dgvMessage.Rows[i].Cells["colsendtime"].Value.ToString().Trim();
                                        string gcardno = dgvMessage.Rows[i].Cells["colCardno"].Value.ToString().Trim();
                                        string fid = dgvMessage.Rows[i].Cells["colFid"].Value.ToString().Trim();
                                        // Read per row; the select, insert and update statements
                                        // below are keyed by this value together with the plate
                                        // number.
                                        groupCode = dgvMessage.Rows[i].Cells["colgroupCode"].Value.ToString().Trim();
                                        sperson = fsendperson;
                                        string fcontent = dgvMessage.Rows[i].Cells["colContent"].Value.ToString().Trim();
                                        string fsjhm = dgvMessage.Rows[i].Cells["colSjhm"].Value.ToString().Trim();
                                        string sjhm = string.Empty;
                                        if (!string.IsNullOrEmpty(Convert.ToString(dgvMessage.Rows[i].Cells["colFssjhm"].Value).Trim()))
                                        {
                                            sjhm = dgvMessage.Rows[i].Cells["colFssjhm"].Value.ToString().Trim();
                                        }
                                        else
                                        {
                                            sjhm = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString().Trim();
                                        }
                                        if (SendMessage.CheckRegData(sjhm, @"^(1[\d]{10})$"))
                                        {
                                            fstatus = "0";
                                            
                                            string fdxlx = string.Empty;
                                            fdxlx = dgvMessage.Rows[i].Cells["colDxlb"].Value.ToString().Trim();
                                            // Renames three grid category labels to the type names
                                            // stored in tb_card_member_info; any other label is
                                            // used as it is.
                                            if (fdxlx == "生日祝福")
                                            {
                                                fdxlx = "客户生日";
                                            }
                                            else if (fdxlx == "代办年审")
                                            {
                                                fdxlx = "年检提醒";
                                            }
                                            else if (fdxlx == "保险到期")
                                            {
                                                fdxlx = "客户保险";
                                            }
                                            // The three expiry categories update card item details
                                            // instead of the reminder table. fdxlx2 is the item
                                            // type: the label without its "到期" suffix.
                                            if (fdxlx == "工时券到期" || fdxlx == "代金券到期" || fdxlx == "积分到期")
                                            {
                                                string fdxlx2 = string.Empty;
                                                if (fdxlx == "工时券到期") { fdxlx2 = "工时券"; }
                                                if (fdxlx == "代金券到期") { fdxlx2 = "代金券"; }
                                                if (fdxlx == "积分到期") { fdxlx2 = "积分"; }
                                                // Marks with 'T' the card's items of that type whose
                                                // limit date equals the row's date.
                                                strsql = "update tb_card_itemdetail set ftxzt = 'T' where convert(char(10),flimitdate,120)='" + QuoteSql(frq) + "' and Fitemtype='" + fdxlx2 + "' and fmcardno='" + QuoteSql(gcardno) + "'";
                                                list.Add(strsql);
                                            }
                                            else
                                            {
                                                
                                                //插入短信提醒
                                                strsql = "select count(*) from tb_card_member_info where fcmpno='" + QuoteSql(groupCode) + "' and ftype='" + QuoteSql(fdxlx) + "' and fpzh='" + QuoteSql(gpzh) + "'";
                                                // This count query runs right away, not through the
                                                // list, and decides between updating the existing
                                                // reminder row and inserting a new one for that
                                                // group, type and plate.
                                                if (Convert.ToInt32(DbHelperSQL.GetSingle(strsql, strConn)) > 0)
                                                {
                                                    strsql = "update tb_card_member_info set ftxrq = '" + DateTime.Parse(fadddate) + "',ftxr = '" + QuoteSql(fsendperson) + "',fsstno = '" + QuoteSql(fsendno) + "' ";
                                                    strsql = strsql + "where fcmpno='" + QuoteSql(groupCode) + "' and ftype='" + QuoteSql(fdxlx) + "' and fpzh='" + QuoteSql(gpzh) + "'";
                                                    list.Add(strsql);
                                                }
                                                else
                                                {
                                                    strsql = "insert into tb_card_member_info(fcmpno,ftype,fpzh,ftxr,ftxrq,fsstno)";
                                                    strsql = strsql + "values('" + QuoteSql(groupCode) + "','" + QuoteSql(fdxlx) + "','" + QuoteSql(gpzh) + "','" + QuoteSql(fsendperson) + "','" + DateTime.Parse(fadddate) + "','" + QuoteSql(fsendno) + "')";
                                                    list.Add(strsql);
                                                }
                                            }
                                            //此处更新短信提醒表中顾客手机号码
                                            strsql = "update tb_card_member set fmobilemsg = '" + QuoteSql(sjhm) + "' where fmcardno='" + QuoteSql(gcardno) + "' and fcmpno='" + QuoteSql(groupCode) + "'";
                                            // The card member's message number is matched on card
                                            // number and group, while the tb_cl row below is
                                            // matched on plate number alone.
                                            list.Add(strsql);
                                            strsql = "update " + DBName + ".dbo.tb_cl set fmobilemsg = '" + QuoteSql(sjhm) + "' where fpzh='" + QuoteSql(gpzh) + "' ";
                                            list.Add(strsql);
                                        }
                                        else
                                        {
                                            // Rows whose number fails the pattern were not in the
                                            // batch; they get status 1 and skip the reminder and
                                            // phone-number updates, but still get the send-record
                                            // update below.
                                            fstatus = "1";
                                        }
                                        //此处更新短信发送记录
                                        strsql = "update tb_sendMessage SET fsendmobile = '" + QuoteSql(sjhm) + "',fsendtime = '" + SendMessage.GetSysDataTime(strConn) + "',fsendperson = '" + QuoteSql(sperson);
                                        strsql = strsql + "',fstatus = " + fstatus + ",ffslx = 0 where fid='" + QuoteSql(fid) + "'";
                                        list.Add(strsql);
                                    }
                                }
                                // Runs only after the batch returned "0"; afterwards the form
                                // closes, so a failure inside this call reaches the catch block
                                // with the form still open.
                                DbHelperSQL.ExecuteSqlTran(list, strConn);
                                MessageBox.Show("发送成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                                this.Close();
                            }
                            else
                            {
                                // The form stays open with the ticks kept, so the user can retry
                                // without selecting again.
                                MessageBox.Show("发送失败[错误码:" + FSfid + "],请重试！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            }
                        }
                        catch (Exception ex)
                        {
                            // Any exception thrown by the send or the database calls is shown in
                            // full, including its text.
                            MessageBox.Show("发送失败,请重试！[" + ex + "]", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                            return;
                        }
                    }
                }
                else
                {
                    // Shown when more rows are ticked than the balance allows; nothing is sent.
                    MessageBox.Show("本次发送数量大于当前短信余额【" + balance.ToString().Trim() + "】,不能发送！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
            }
        }

        /// <summary>
        /// 全选
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void chkSelAll_CheckedChanged(object sender, EventArgs e)
        {
            // Wired to the Click event; by the time it runs, Checked already holds the new state,
            // so true means tick every row and false means clear every row.
            if (this.chkSelAll.Checked == true)
            {
                if (this.dataTable.Rows.Count == 0)
                {
                    return;
                }
                for (int i = 0; i <= this.dataTable.Rows.Count - 1; i++)
                {
                    // Clears the read-only flag that dgvMessage_CellClick sets. Each row is
                    // written in both the grid cell and the table so the two stay in step.
                    this.dgvMessage.Rows[i].Cells["colChoice"].ReadOnly = false;
                    this.dgvMessage.Rows[i].Cells["colChoice"].Value = "√";
                    this.dataTable.Rows[i]["fchoice"] = "√";
                }
            }
            else
            {
                if (this.dataTable.Rows.Count == 0)
                {
                    return;
                }
                for (int i = 0; i <= this.dataTable.Rows.Count - 1; i++)
                {
                    this.dgvMessage.Rows[i].Cells["colChoice"].ReadOnly = false;
                    this.dgvMessage.Rows[i].Cells["colChoice"].Value = "";
                    this.dataTable.Rows[i]["fchoice"] = "";
                }
            }
        }

        /// <summary>
        /// 选择客户
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvMessage_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            // Clicks on the header row (RowIndex -1) or on an empty grid fall into this empty
            // branch and are ignored.
            if (this.dgvMessage.Rows.Count == 0 || e.RowIndex < 0)
            {

            }
            else
            {
                // Only the first column, the choice column, toggles a tick; the test uses
                // CurrentCell rather than the event's column index.
                if (this.dgvMessage.CurrentCell.ColumnIndex != 0)
                {
                    return;
                }
                // The cell is unlocked, toggled and then locked again below, so the user cannot
                // type into it and can change it only by clicking.
                this.dgvMessage.Rows[e.RowIndex].Cells["colChoice"].ReadOnly = false;
                // A DBNull cell gives "" here and so becomes ticked. The new value is also written
                // to the bound row's fchoice, which is where the send handler counts ticks.
                if (this.dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value.ToString() == "√")
                {
                    this.dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value = "";
                    ((DataRowView)this.dgvMessage.Rows[e.RowIndex].DataBoundItem).Row["fchoice"] = "";
                }
                else
                {
                    this.dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value = "√";
                    ((DataRowView)this.dgvMessage.Rows[e.RowIndex].DataBoundItem).Row["fchoice"] = "√";
                }
                this.dgvMessage.Rows[e.RowIndex].Cells["colChoice"].ReadOnly = true;
            }
        }

        /// <summary>
        /// 增加行号
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dgvMessage_RowsAdded(object sender, DataGridViewRowsAddedEventArgs e)
        {
            // Numbers the newly added rows from 1 in their header cells; for example, adding 3
            // rows at index 2 gives the labels "3", "4" and "5".
            for (int i = 0; i < e.RowCount; i++)
            {
                dgvMessage.Rows[e.RowIndex + i].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft;
                dgvMessage.Rows[e.RowIndex + i].HeaderCell.Value = (e.RowIndex + i + 1).ToString();
            }
            // Rows after the inserted block are renumbered as well, so the labels stay consecutive
            // when rows are inserted in the middle.
            int total = e.RowIndex + e.RowCount;
            for (int i = total; i < dgvMessage.Rows.Count; i++)
            {
                dgvMessage.Rows[i].HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft;
                dgvMessage.Rows[i].HeaderCell.Value = (i + 1).ToString();
            }
        }

        /// <summary>
        /// 窗体载入事件
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MessageSend_Reissue_Load(object sender, EventArgs e)
        {
           
        }

        #endregion Methods
    }
}
