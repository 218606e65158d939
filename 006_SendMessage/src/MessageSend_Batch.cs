/*
 * Sends one SMS batch to customers or staff chosen from a DataTable handed to the constructor, and
 * records the result in the database. The constructor fills the category and subject lists, loads
 * the active template and binds the table to the grid. A row counts as chosen when its "fchoice"
 * value is "√". Clicks and select-all keep the grid's colChoice cell and the table's fchoice
 * column in step, because counting reads the table while sending reads the grid. The send button
 * validates the input, checks the balance, sends in one call and, only when the call returns "0",
 * writes the reminder, mobile and log statements in one transaction.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Windows.Forms;
using DBUtility;

namespace SendMessage
{
    public partial class MessageSend_Batch : Form
    {
        /// <summary>
        /// Recipient table shared by the grid and every handler; it must hold each column named in
        /// the DataPropertyName mapping, including "fchoice", and the send loops read grid row i
        /// for table row i, so both must keep the same rows in the same order.
        /// </summary>
        DataTable dataTable = null;
        /// <summary>
        /// Category passed to the constructor; used for template variable replacement, the
        /// category-to-reminder mapping and the log row, independent of what cboDxlb shows.
        /// </summary>
        string strDxlb = string.Empty;
        string strConn = string.Empty;
        /// <summary>
        /// Subject written to the log; set by the constructor from the active template and replaced
        /// by Message() whenever a subject is looked up.
        /// </summary>
        string subject = string.Empty;
        /// <summary>
        /// In btnOk_Click, 0 builds one text per recipient and calls send_Batch; any other value
        /// sends the shared text through send_single.
        /// </summary>
        int type = 0; //短信类型 0：会员  1：员工
        /// <summary>
        /// Overwritten for each chosen row during logging, so after a send it holds the last logged
        /// row's value.
        /// </summary>
        string groupCode = string.Empty;
        string userName = string.Empty;
        string sperson = string.Empty;
        string DBName = string.Empty;
        /// <summary>
        /// Reused buffer for each statement; every value is added to sbList before the next
        /// assignment replaces it.
        /// </summary>
        string strsql = string.Empty;
        /// <summary>
        /// Leaves dataTable null, so the selection, cancel and send handlers that read
        /// dataTable.Rows need the other constructor.
        /// </summary>
        public MessageSend_Batch()
        {
            InitializeComponent();
        }
        //type [0 客户短信   1 员工短信]
        public MessageSend_Batch(DataTable dt, string conn, string dxlb,string strDBName,int smsType)
        {
            InitializeComponent();
            dataTable = dt;
            strDxlb = dxlb;
            strConn = conn;
            DBName = strDBName;
            type = smsType;
            string sql = "select fparaname from tb_card_para where fparatype='短信类别'";
            DataSet dstest = DbHelperSQL.Query(sql,conn);
            for (int i = 0; i < dstest.Tables[0].Rows.Count; i++)
            {
                cboDxlb.Items.Add(dstest.Tables[0].Rows[i]["fparaname"].ToString());
            }
            // cboDxlb is a disabled drop-down list, so this only shows the category when a
            // matching entry was loaded above.
            cboDxlb.Text = dxlb;
            // Reads every template for this category; subject and content come from rows whose
            // fstatus is "T", and if several match, the last one wins.
            sql = "select * from Sys_info_model where ftype='" + SqlText(dxlb) + "'";
            DataSet  dss = DbHelperSQL.Query(sql,conn);
            for(int i=0;i<dss.Tables[0].Rows .Count ;i++)
            {
                cboSubject.Items.Add(dss.Tables[0].Rows[i]["fsubject"].ToString());

                if (dss.Tables[0].Rows[i]["fstatus"].ToString().Trim() == "T")
                {
                    cboSubject.Text = dss.Tables[0].Rows[i]["fsubject"].ToString();
                    txtDxnr.Text = dss.Tables[0].Rows[i]["fcontent"].ToString();
                    subject = dss.Tables[0].Rows[i]["fsubject"].ToString();
                }
            }
            // Links each grid column to a table column by name; colGsqye gets no DataPropertyName
            // here, so it shows nothing from dt.
            colChoice.DataPropertyName = "fchoice";
            colkhmc.DataPropertyName = "khmc";
            colPzh.DataPropertyName = "pzh";
            colDph.DataPropertyName = "dph";
            colLxr.DataPropertyName = "lxr";
            colLxdh.DataPropertyName = "lxdh";
            colSjhm.DataPropertyName = "sjhm";
            colFssjhm.DataPropertyName = "fssjhm";
            colrq.DataPropertyName = "rq";
            coljxs.DataPropertyName = "jxs";
            colljxf.DataPropertyName = "ljxf";
            colcsjf.DataPropertyName = "csjf";
            colljjf.DataPropertyName = "ljjf";
            colyk.DataPropertyName = "yk";
            colsjk.DataPropertyName = "sjk";
            colsxjf.DataPropertyName = "sxjf";
            colsendtime.DataPropertyName = "sendtime";
            colsendperson.DataPropertyName = "sendperson";
            colcmpno.DataPropertyName = "cmpno";
            coldxph.DataPropertyName = "dxph";
            colgroupCode.DataPropertyName = "groupCode";
            colCardno.DataPropertyName = "cardno";
            dgvMessage.DataSource = dt;
        }

        /// <summary>
        /// Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. a'b
        /// becomes a''b; null stays null, which string concatenation turns into nothing.
        /// </summary>
        private static string SqlText(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// Looks up the template by the trimmed category and subject texts and copies the first
        /// row's content and subject; only the table count is checked, not the row count.
        /// </summary>
        private void Message()
        {
            string sql = @"select fcontent,fsubject from sys_info_model where ftype='" + SqlText(cboDxlb.Text.Trim()) + "' ";
            sql += "and fsubject='" + SqlText(cboSubject.Text.Trim()) + "'";
            DataSet ds = DbHelperSQL.Query(sql,strConn);
            if (ds.Tables.Count>0)
            {
                txtDxnr.Text = ds.Tables[0].Rows[0]["fcontent"].ToString();
                subject = ds.Tables[0].Rows[0]["fsubject"].ToString();
            }
        }
        private void btnExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// Unbinds the grid and empties the table, so a later send stops at the "no customers"
        /// message and select-all returns at once.
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            dgvMessage.DataSource = null;
            dataTable.Clear();
            txtDxnr.Text = "";
        }

        /// <summary>
        /// Runs the checks in order (permission, text, selection, balance, length, confirmation).
        /// It then builds the comma-joined numbers, sends, and on success queues the statements for
        /// each chosen row.
        /// </summary>
        private void btnOk_Click(object sender, EventArgs e)
        {
            
            // Moving focus off the grid makes it leave edit mode, so a number just typed into a
            // cell such as colFssjhm is committed before the cells are read.
            textBox1.Focus();
            // Counts table rows marked "√"; this count alone is compared with the balance, e.g. 5
            // chosen against a balance of 3 blocks the send.
            int cnt = 0;//选择总短信个数            
            if (SendMessage.sn=="")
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
            if (dataTable.Rows.Count>0)
            {
                bool flag = false;//判断是否选中
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    if (dataTable.Rows[i]["fchoice"].ToString()=="√")
                    {
                        flag = true;
                        cnt++;
                    }
                }
                if (!flag)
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
            //判断可用短信是否大于发送短信数量
            string strResult = string.Empty;
            // Returns the balance and fills strResult through ref; zero or less shows that message
            // and stops.
            int balance = SendMessage.GetBalance(ref strResult);
            if (balance <= 0)
            {
                MessageBox.Show(strResult, "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            else
            {
                if (cnt > balance)
                {
                    MessageBox.Show("本次发送数量大于当前短信余额【" + balance.ToString().Trim() + "】,不能发送！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                    return;
                }
            }

            // A count above 1 means the text is charged as several messages, and the user must
            // confirm before going on.
            int contentNum = SendMessage.GetContentNum(txtDxnr.Text.Trim());
            if (contentNum > 1)
            {
                if (MessageBox.Show("短信内容超过70个字符将按照" + contentNum + "条计算，是否继续？", "系统提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.Cancel)
                {
                    return;
                }
            }
            if (MessageBox.Show("确认发送？", "系统提示", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) == DialogResult.OK)
            {
                string cont = txtDxnr.Text.Trim();
                string sendmobile = string.Empty;
                string txtStr = string.Empty;
                string sendstatus = string.Empty;
                //拼接发送短信手机号
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {                    
                    if (dgvMessage.Rows[i].Cells["colChoice"].Value.ToString().Trim() == "√")
                    {
                        string drq = dgvMessage.Rows[i].Cells["colrq"].Value.ToString();
                        string djxs = dgvMessage.Rows[i].Cells["coljxs"].Value.ToString();
                        string dljxf = dgvMessage.Rows[i].Cells["colljxf"].Value.ToString();
                        string dcsjf = dgvMessage.Rows[i].Cells["colcsjf"].Value.ToString();
                        string dljjf = dgvMessage.Rows[i].Cells["colljjf"].Value.ToString();
                        string dyk = dgvMessage.Rows[i].Cells["colyk"].Value.ToString();
                        string dsjk = dgvMessage.Rows[i].Cells["colsjk"].Value.ToString();
                        string dsxjf = dgvMessage.Rows[i].Cells["colsxjf"].Value.ToString();
                        string dDhm = string.Empty;

                        //替换内容变量获取短信内容
                        if (type == 0)
                            dDhm = SendMessage.ReplaceContent(strDxlb, cont, drq, djxs, dljxf, dcsjf, dljjf, dyk, dsjk, dsxjf);
                        
                        string sjhm = dgvMessage.Rows[i].Cells["colSjhm"].Value.ToString();
                        string fssjhm = string.Empty;
                        // Convert.ToString turns a null or DBNull cell into an empty string, so an
                        // empty send number falls back to colLxdh.
                        if (!string.IsNullOrEmpty(Convert.ToString(dgvMessage.Rows[i].Cells["colFssjhm"].Value)))
                        {
                            fssjhm = dgvMessage.Rows[i].Cells["colFssjhm"].Value.ToString();
                        }
                        else
                        {
                            fssjhm = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString();
                        }
                        // The pattern accepts exactly 11 digits starting with 1; other values,
                        // including spaces or a country prefix, are left out of the send.
                        if (SendMessage.CheckRegData(fssjhm, "^(1[\\d]{10})$"))
                        {
                            sendstatus = "0";
                            // Each number is followed by a comma, and the trailing one is removed
                            // after the loop, e.g. "a,b," becomes "a,b".
                            sendmobile = sendmobile + fssjhm + ",";
                            //替换内容变量拼接短信内容                            
                            if (type == 0)
                            {
                                txtStr = txtStr + dDhm + ",";
                            }
                        }
                    }
                }
                //去掉最后一位分割符
                if (!string.IsNullOrEmpty(sendmobile))
                {
                    sendmobile = sendmobile.Remove(sendmobile.LastIndexOf(","), 1);
                }
                if (!string.IsNullOrEmpty(txtStr))
                {
                    txtStr = txtStr.Remove(txtStr.LastIndexOf(","), 1);
                }
                // Type 1 ignores the per-row texts and sends the shared text, with each ASCII
                // comma turned into a full-width comma and each & removed.
                if (type == 1)
                    txtStr = cont.Replace(",", "，").Replace("&", "");

                try
                {
                    List<string> sbList = new List<string>();
                    // Empty here means no chosen row had a number that passed the pattern.
                    if (string.IsNullOrEmpty(sendmobile))
                    {
                        MessageBox.Show(@"发送失败,请检查手机号是否正确！", "系统提示",
                                        MessageBoxButtons.OK, MessageBoxIcon.Information);
                        return;
                    }
                    string returnStatus = string.Empty;
                    if(type==0)
                        returnStatus = SendMessage.send_Batch(sendmobile, txtStr); //发送短信                    
                    else
                        returnStatus = SendMessage.send_single(sendmobile, txtStr); //发送短信            
                    // Only "0" counts as success; any other code is shown to the user and no
                    // statement is written.
                    if (returnStatus == "0")
                    {
                        // Second pass over the same chosen rows: it queues reminder and mobile
                        // updates for valid numbers and a log row for every chosen row.
                        for (int i = 0; i < dataTable.Rows.Count; i++)
                        {                            
                            if (dgvMessage.Rows[i].Cells["colChoice"].Value.ToString().Trim() == "√")
                            {
                                string kname = dgvMessage.Rows[i].Cells["colkhmc"].Value.ToString();
                                string pzh = dgvMessage.Rows[i].Cells["colPzh"].Value.ToString();
                                string dph = dgvMessage.Rows[i].Cells["colDph"].Value.ToString();
                                string lxr = dgvMessage.Rows[i].Cells["colLxr"].Value.ToString();
                                string lxdh = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString();
                                string sjhm = dgvMessage.Rows[i].Cells["colSjhm"].Value.ToString();
                                string cmpno = dgvMessage.Rows[i].Cells["colcmpno"].Value.ToString();
                                string dperson = dgvMessage.Rows[i].Cells["colsendperson"].Value.ToString();
                                string dph_1 = dgvMessage.Rows[i].Cells["coldxph"].Value.ToString();
                                string dsendtime = dgvMessage.Rows[i].Cells["colsendtime"].Value.ToString();
                                string cardno = dgvMessage.Rows[i].Cells["colCardno"].Value.ToString();        
                                
                                string drq = dgvMessage.Rows[i].Cells["colrq"].Value.ToString();
                                if (!string.IsNullOrEmpty(drq))
                                {
                                    // The date is cut to yyyy-MM-dd before it fills the template
                                    // and the item detail match, the text convert(char(10), ...,
                                    // 120) yields.
                                    drq = Convert.ToDateTime(drq).ToString("yyyy-MM-dd");                                   
                                }
                                string djxs = dgvMessage.Rows[i].Cells["coljxs"].Value.ToString();
                                string dljxf = dgvMessage.Rows[i].Cells["colljxf"].Value.ToString();
                                string dcsjf = dgvMessage.Rows[i].Cells["colcsjf"].Value.ToString();
                                string dljjf = dgvMessage.Rows[i].Cells["colljjf"].Value.ToString();
                                string dyk = dgvMessage.Rows[i].Cells["colyk"].Value.ToString();
                                string dsjk = dgvMessage.Rows[i].Cells["colsjk"].Value.ToString();
                                string dsxjf = dgvMessage.Rows[i].Cells["colsxjf"].Value.ToString();
                                // The group code of the current row is used in the member-info and
                                // member statements below.
                                groupCode = dgvMessage.Rows[i].Cells["colgroupCode"].Value.ToString();
                                sperson = dperson;
                                // The logged content uses the yyyy-MM-dd date, so it can differ
                                // from the type 0 text built in the first pass.
                                string dhmt = SendMessage.ReplaceContent(strDxlb, cont, drq, djxs, dljxf, dcsjf, dljjf, dyk, dsjk, dsxjf);
                                string fsjh = string.Empty;
                                //优先取发送信息手机号码，否则取联系电话
                                if (!string.IsNullOrEmpty(Convert.ToString(dgvMessage.Rows[i].Cells["colFssjhm"].Value)))
                                {
                                    fsjh = dgvMessage.Rows[i].Cells["colFssjhm"].Value.ToString();
                                }
                                else
                                {
                                    fsjh = dgvMessage.Rows[i].Cells["colLxdh"].Value.ToString();//联系电话
                                }
                                if (SendMessage.CheckRegData(fsjh, "^(1[\\d]{10})$"))
                                {
                                    sendstatus = "0";
                                    string dxStatus = string.Empty;
                                    //更新会员提醒日期及提醒人
                                    if (strDxlb == "生日祝福")
                                        dxStatus = "客户生日";
                                    else if(strDxlb=="代办年审")
                                        dxStatus = "年检提醒";                                        
                                    else if (strDxlb == "保险到期")
                                        dxStatus = "客户保险";
                                    else
                                        dxStatus = strDxlb;
                                    // The three expiry categories only mark matching item detail
                                    // rows (same date text, item type and card) with ftxzt = 'T';
                                    // no member-info row is touched.
                                    if (dxStatus == "工时券到期" || dxStatus == "代金券到期"|| dxStatus=="积分到期")
                                    {
                                        string str = string.Empty;
                                        if (dxStatus == "工时券到期") str = "工时券";
                                        if (dxStatus == "代金券到期") str = "代金券";
                                        if (dxStatus == "积分到期") str = "积分";
                                        strsql = @"update tb_card_itemdetail set ftxzt = 'T' where convert(char(10),flimitdate,120)='" + SqlText(drq) + "' and Fitemtype='" + str + "' and fmcardno='" + SqlText(cardno) + "'";

                                        sbList.Add(strsql);
                                    }
                                    else
                                    {
                                        // This count runs at once on its own connection call,
                                        // outside the later transaction, to choose between update
                                        // and insert for the group, type and plate.
                                        strsql = @"select count(*) from tb_card_member_info where fcmpno='" + SqlText(groupCode) + "' and ftype='" + SqlText(dxStatus) + "' and fpzh='" + SqlText(pzh) + "'";
                                        if (Convert.ToInt32(DbHelperSQL.GetSingle(strsql,strConn)) > 0)
                                        {
                                            // DateTime.Parse throws on an empty or unreadable send
                                            // time; the catch below then reports failure before
                                            // any queued statement runs.
                                            strsql = @"update tb_card_member_info set ftxrq = '" + DateTime.Parse(dsendtime) +
                                                     "',ftxr = '" + SqlText(dperson) +
                                                     "',fsstno = '" + SqlText(cmpno) + "' ";
                                            strsql = strsql + @"where fcmpno='" + SqlText(groupCode) + "' and ftype='" + SqlText(dxStatus) +
                                                     "' and fpzh='" + SqlText(pzh) + "'";                                        
                                            sbList.Add(strsql);
                                        }
                                        else
                                        {
                                            strsql = @"insert into tb_card_member_info(fcmpno,ftype,fpzh,ftxr,ftxrq,fsstno)";
                                            strsql = strsql + @"values('" + SqlText(groupCode) + "','" + SqlText(dxStatus) + "','" + SqlText(pzh) +
                                                     "','" + SqlText(dperson) + "','" + DateTime.Parse(dsendtime) + "','" + SqlText(cmpno) +
                                                     "')";
                                            sbList.Add(strsql);

                                        }
                                    }

                                    //修改客户短信手机号信息
                                    strsql = @"update tb_card_member set fmobilemsg = '" + SqlText(fsjh) + "' where fmcardno='" + SqlText(cardno) + "' and fcmpno='" + SqlText(groupCode) + "'";
                                    sbList.Add(strsql);
                                    strsql = @"update " + DBName + ".dbo.tb_cl set fmobilemsg = '" + SqlText(fsjh) + "' where fpzh='" +
                                             SqlText(pzh) + "' ";
                                    sbList.Add(strsql);
                                }
                                else
                                {
                                    // An invalid number still gets a log row, with status "1".
                                    sendstatus = "1";//发送失败
                                }
                                #region 添加短信发送记录


                                // Written for each chosen row whatever its status, with ffslx
                                // fixed at 0.
                                strsql = "insert into tb_sendMessage([fcmpno],[ftype],[fsubject],[fcontent],[fsendmobile],[fkhmc],[fpzh],[fdph],[flxr],[flxdh],[fmobile],[fsendtime],[fsendperson],[fdxph],[fstatus],ffslx,fmcardno)";
                                strsql = strsql + " values('" + SqlText(cmpno) + "','" + SqlText(strDxlb) + "','" + SqlText(subject) + "','" + SqlText(dhmt) + "','" + SqlText(fsjh) + "','" + SqlText(kname) +
                                        "','" + SqlText(pzh) + "','" + SqlText(dph) + "','" + SqlText(lxr) + "','" + SqlText(lxdh) + "','" + SqlText(sjhm) + "','" + DateTime.Parse(dsendtime) + "','" + SqlText(dperson) + "','" +
                                        SqlText(dph_1) + "','" + sendstatus + "',0,'" + SqlText(cardno) + "')";
                                sbList.Add(strsql);
                                #endregion

                            }              
                        }
                        // All queued statements run together in one transaction only after every
                        // chosen row has been processed; the form then closes.
                        DbHelperSQL.ExecuteSqlTran(sbList, strConn);
                        MessageBox.Show(@"发送成功！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                        this.Close();
                    }
                    else
                    {
                        MessageBox.Show(@"发送失败[错误码:" + returnStatus + "],请重试！", "系统提示", 
                            MessageBoxButtons.OK, MessageBoxIcon.Information);
                    }
                }
                catch (Exception ex)
                {
                    // The message includes the whole exception text.
                    MessageBox.Show(@"发送失败,请重试！[" + ex + "]", "系统提示",
                                    MessageBoxButtons.OK, MessageBoxIcon.Information);
                }

            }

        }
        /// <summary>
        /// Writes "√" or an empty string to both the grid cell and the table column, so the table
        /// count and the grid-based send agree; cells are left writable.
        /// </summary>
        private void chkSelAll_CheckedChanged(object sender, EventArgs e)
        {
            int i;
            if (chkSelAll.Checked == true)
            {
                if (dataTable.Rows.Count == 0) return;
                // Indexes grid rows by table row index, so both must hold the same number of rows.
                for (i = 0; i <= dataTable.Rows.Count-1 ; i++)
                {                    
                    dgvMessage.Rows[i].Cells["colChoice"].ReadOnly = false;
                    dgvMessage.Rows[i].Cells["colChoice"].Value = "√";
                    dataTable.Rows[i]["fchoice"] = "√";
                }

            }
            else
            {
                if (dataTable.Rows.Count == 0) return;
                for (i = 0; i <= dataTable.Rows.Count - 1; i++)
                {
                    dgvMessage.Rows[i].Cells["colChoice"].ReadOnly = false;
                    dgvMessage.Rows[i].Cells["colChoice"].Value = "";
                    dataTable.Rows[i]["fchoice"] = "";
                }
            }
        }

        /// <summary>
        /// Toggles the choice of the clicked row in both the cell and its bound DataRow, then marks
        /// the cell read-only so it cannot be typed into.
        /// </summary>
        private void dgvMessage_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            if (dgvMessage.Rows.Count == 0 || e.RowIndex < 0) return;
            // Only clicks in the choice column (index 0, colChoice) toggle the choice.
            if (dgvMessage.CurrentCell.ColumnIndex != 0) return;
            dgvMessage.Rows[e.RowIndex].Cells["colChoice"].ReadOnly = false;
            // Anything other than "√", including an empty value, counts as not chosen and is
            // switched to "√".
            if (dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value.ToString() == "√")
            {
                dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value = "";
                ((DataRowView)dgvMessage.Rows[e.RowIndex].DataBoundItem).Row["fchoice"] = "";
            }
            else
            {
                dgvMessage.Rows[e.RowIndex].Cells["colChoice"].Value = "√";
                ((DataRowView)dgvMessage.Rows[e.RowIndex].DataBoundItem).Row["fchoice"] = "√";
                
            }
            dgvMessage.Rows[e.RowIndex].Cells["colChoice"].ReadOnly = true;
        }

        /// <summary>
        /// Turning off AutoGenerateColumns before rebinding keeps the grid to the designer columns
        /// instead of adding one per table column.
        /// </summary>
        private void MessageSend_Batch_Load(object sender, EventArgs e)
        {
            dgvMessage.AutoGenerateColumns = false;
            dgvMessage.DataSource = dataTable;

        }

        /// <summary>
        /// Each subject change reloads the template text and subject through Message().
        /// </summary>
        private void cboSubject_SelectedIndexChanged(object sender, EventArgs e)
        {
            Message();
        }      

        /// <summary>
        /// Numbers row headers from 1. The first loop labels the added rows and the second
        /// renumbers the rows after them, e.g. 3 rows added at index 2 get 3, 4, 5 and the rows
        /// from index 5 get 6 onward.
        /// </summary>
        private void dgvMessage_RowsAdded(object sender, DataGridViewRowsAddedEventArgs e)
        {
            for (int i = 0; i < e.RowCount; i++)
            {
                this.dgvMessage.Rows[e.RowIndex + i].HeaderCell.Style.Alignment
                = DataGridViewContentAlignment.MiddleLeft;
                this.dgvMessage.Rows[e.RowIndex + i].HeaderCell.Value =
                (e.RowIndex + i + 1).ToString();
            }

            for (int i = e.RowIndex + e.RowCount; i < this.dgvMessage.Rows.Count; i++)
            {
                this.dgvMessage.Rows[i].HeaderCell.Style.Alignment
                = DataGridViewContentAlignment.MiddleLeft;
                this.dgvMessage.Rows[i].HeaderCell.Value =
                (i + 1).ToString();
            }
        }
    }
}
