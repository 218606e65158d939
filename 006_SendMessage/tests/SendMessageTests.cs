/*
 * Drives the SMS send forms end to end. Each test seeds the tables, shows a form on a separate
 * thread through Click, and calls one private event handler by reflection. It then checks the
 * texts of the message boxes the handler raised, the rows written and the change in account
 * balance. Balance is read before and after a send, so the drop equals the number of messages
 * charged. Rows builds the grid tables the forms take, and the constructor resets the tables and
 * account settings so every test starts from the same data.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace SendMessage.Tests
{
    // Runs against the SMS API stand-in (stubs/SmsApi, account smstest) and the SQL Server
    // stand-in (database sms_test). Every message box is answered OK and its text kept.
    public class SendMessageTests
    {
        /// <summary>
        /// Each helper opens a fresh connection from this string, and the forms under test get the
        /// same string together with the database name sms_test.
        /// </summary>
        const string Conn = "Server=127.0.0.1,1433;Initial Catalog=sms_test;User ID=sa;Password=Club2026;Connection timeout=30";
        /// <summary>
        /// Each table is created only when object_id finds none, so repeated runs reuse the tables;
        /// the defaults let the inserts name only a few columns, and char(2) status columns come
        /// back padded.
        /// </summary>
        const string Tables = @"
if object_id('tb_card_para') is null create table tb_card_para (fcmpno varchar(8) not null default(''), fparatype varchar(20) not null default(''), fparaname varchar(50) not null default(''), fremark varchar(100) not null default(''), forder varchar(10) not null default(''))
if object_id('Sys_info_model') is null create table Sys_info_model (fid int primary key identity(1,1), fcmpno varchar(8) not null default(''), ftype varchar(20) not null default(''), fsubject varchar(100) not null default(''), fcontent varchar(400) not null default(''), fcreatetime smalldatetime not null default(''), fcreater varchar(30) not null default(''), fstatus char(2) not null default(''))
if object_id('tb_sendMessage') is null create table tb_sendMessage (fid int primary key identity(1,1), fcmpno varchar(8) not null default(''), ftype varchar(20) not null default(''), fsubject varchar(100) not null default(''), fcontent varchar(400) not null default(''), fsendmobile varchar(30) not null default(''), fkhmc varchar(100) not null default(''), fpzh varchar(30) not null default(''), fdph varchar(30) not null default(''), flxr varchar(100) not null default(''), flxdh varchar(30) not null default(''), fmobile varchar(30) not null default(''), fsendtime smalldatetime not null default(''), fsendperson varchar(30) not null default(''), fdxph varchar(30) not null default(''), fstatus char(2) not null default(''), ffslx int not null default(0), fmcardno varchar(30) not null default(''))
if object_id('tb_card_member_info') is null create table tb_card_member_info (fcmpno varchar(8) not null default(''), ftype varchar(20) not null default(''), fpzh varchar(14) not null default(''), ftxrq datetime not null default(getdate()), ftxr varchar(30) not null default(''), fsstno varchar(20) not null default(''))
if object_id('tb_card_member') is null create table tb_card_member (fcmpno varchar(8) not null default(''), fmcardno varchar(30) not null default(''), fmobilemsg varchar(30) not null default(''))
if object_id('tb_card_itemdetail') is null create table tb_card_itemdetail (fmcardno varchar(30) not null default(''), Fitemtype varchar(20) not null default(''), flimitdate datetime not null, ftxzt char(1) not null default('F'))
if object_id('tb_cl') is null create table tb_cl (fpzh varchar(20) not null default(''), fmobilemsg varchar(30) not null default(''))";

        /// <summary>
        /// xUnit builds a new instance for each test, so this runs before every test: all seven
        /// tables are emptied, then given member cards C1 and C2 and vehicles A1 and A2 with empty
        /// numbers, which a successful send fills in.
        /// </summary>
        public SendMessageTests()
        {
            Exec(Tables);
            Exec("delete from tb_card_para delete from Sys_info_model delete from tb_sendMessage delete from tb_card_member_info delete from tb_card_member delete from tb_card_itemdetail delete from tb_cl");
            Exec("insert into tb_card_member(fcmpno,fmcardno) values('S01','C1') insert into tb_card_member(fcmpno,fmcardno) values('S01','C2') insert into tb_cl(fpzh) values('A1') insert into tb_cl(fpzh) values('A2')");
            // The account name and password are static on SendMessage, so they must be set again
            // here; the wrong-password test changes the password, and without this reset later
            // tests would inherit it.
            SendMessage.sn = "smstest";
            SendMessage.password = "Test2026";
        }

        /// <summary>
        /// The setup strings hold several statements separated only by spaces, and each call runs
        /// such a string as one batch on a connection of its own.
        /// </summary>
        static void Exec(string sql)
        {
            using (SqlConnection cn = new SqlConnection(Conn))
            {
                cn.Open();
                new SqlCommand(sql, cn).ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Returns the first column of the first row as text: Convert.ToString turns a null or
        /// DBNull result into an empty string, and Trim strips char padding, so a stored fstatus of
        /// '0 ' compares as "0".
        /// </summary>
        static string Scalar(string sql)
        {
            using (SqlConnection cn = new SqlConnection(Conn))
            {
                cn.Open();
                return Convert.ToString(new SqlCommand(sql, cn).ExecuteScalar()).Trim();
            }
        }

        /// <summary>
        /// The message GetBalance fills through ref is dropped; the tests compare only the returned
        /// count.
        /// </summary>
        static int Balance()
        {
            string msg = "";
            return SendMessage.GetBalance(ref msg);
        }

        // The rows 004_MC builds for the send forms: customer, plate, number to send to, card.
        static DataTable Rows(params string[][] rows)
        {
            DataTable dt = new DataTable();
            // Columns are named as the send forms read them; those the input does not set are
            // filled with fixed values or empty strings below.
            foreach (string c in "fchoice khmc pzh dph lxr lxdh sjhm fssjhm rq jxs ljxf csjf ljjf yk sjk sxjf sendtime cmpno sendperson dxph groupCode cardno content dxlb fid".Split(' '))
                dt.Columns.Add(c);
            foreach (string[] r in rows)
            {
                DataRow dr = dt.NewRow();
                // Each input array is customer, plate, mobile and card, then an optional category
                // and message id; the tick in fchoice marks the row as chosen.
                dr["fchoice"] = "√"; dr["khmc"] = r[0]; dr["pzh"] = r[1]; dr["fssjhm"] = r[2]; dr["cardno"] = r[3];
                // csjf 30 and ljjf 340 are the values the template tests expect to see substituted
                // into the sent text.
                dr["rq"] = "2027-01-31"; dr["csjf"] = "30"; dr["ljjf"] = "340"; dr["sendtime"] = DateTime.Now.TimeOfDay.ToString();
                dr["cmpno"] = "S01"; dr["groupCode"] = "S01"; dr["sendperson"] = "ADMIN"; dr["dxph"] = "DX0001";
                // With four items dxlb and fid stay empty; the reissue test passes six, the last
                // being the fid read back from tb_sendMessage.
                dr["dxlb"] = r.Length > 4 ? r[4] : ""; dr["fid"] = r.Length > 5 ? r[5] : ""; dr["content"] = "补发内容";
                foreach (string c in "dph lxr lxdh sjhm jxs ljxf yk sjk sxjf".Split(' ')) dr[c] = "";
                dt.Rows.Add(dr);
            }
            return dt;
        }

        // Shows the form on a thread of its own, calls one of its handlers and returns the texts
        // of the message boxes it showed, each answered OK.
        static List<string> Click(Func<Form> make, string handler, object args = null, Action<Form> after = null)
        {
            List<string> shown = new List<string>();
            Exception failure = null;
            // The form runs on a thread of its own and Join waits for all of it; an exception is
            // kept and rethrown on the test thread, where xUnit reports it.
            Thread t = new Thread(() =>
            {
                try
                {
                // A Windows Forms timer ticks only while its thread pumps messages, which a modal
                // box waiting for an answer does, so every 50 ms the open boxes are read and
                // answered.
                System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 50 };
                timer.Tick += (s, e) =>
                {
                    // OpenForms is copied first because answering a box can close it and change
                    // the collection while it is walked.
                    foreach (Form f in new ArrayList(Application.OpenForms))
                        if (f.GetType().Name == "MessageBoxForm")
                        {
                            // The text comes from the private field msgbox_text of forms whose
                            // type is named MessageBoxForm, read by reflection.
                            shown.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                            f.DialogResult = DialogResult.OK;
                        }
                };
                timer.Start();
                Form form = make();
                // Show followed by DoEvents lets Load and queued messages such as Shown run first,
                // so tests that hook Shown can set the grid's current cell before the handler is
                // called.
                form.Show();
                Application.DoEvents();
                // Handlers are private, so they are looked up by name and called with a null
                // sender and the given args, or EventArgs.Empty; an exception thrown inside
                // arrives wrapped in TargetInvocationException.
                form.GetType().GetMethod(handler, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { null, args ?? EventArgs.Empty });
                timer.Stop();
                // after runs before Dispose, so it can still read the form's controls.
                if (after != null) after(form);
                form.Dispose();
                }
                catch (Exception ex) { failure = ex; }
            });
            t.Start();
            t.Join();
            if (failure != null) throw failure;
            return shown;
        }

        [Fact]
        public void BalanceQueryShowsTheAccountsRemainder()
        {
            string shown = null;
            // No box is expected; the balance box txtDxye is read in after while the form still
            // exists, and must equal the account's own count.
            Assert.Empty(Click(() => new DXYE(), "btnQuery_Click", null, f => shown = f.Controls["txtDxye"].Text));
            Assert.True(int.Parse(shown) > 0);
            Assert.Equal(Balance().ToString(), shown);
        }

        [Fact]
        public void SingleSendFillsTheTemplateAndRecordsTheMessage()
        {
            // The placeholders %csjf% and %ljjf% take the row's 30 and 340, giving the text
            // asserted below, which has a full-width comma where the template has an ASCII one.
            Exec("insert into Sys_info_model(ftype,fsubject,fcontent,fstatus) values('会员结算','结算','本次积分%csjf%,累计积分%ljjf%','T')");
            int before = Balance();
            List<string> shown = Click(() => new MessageSend_single(Rows(new[] { "张三", "A1", "13800000001", "C1" }), Conn, "会员结算", "sms_test"), "btnOk_Click");
            Assert.Equal("发送成功！", shown[shown.Count - 1]);
            // Exactly one message is charged for the single row.
            Assert.Equal(before - 1, Balance());
            Assert.Equal("本次积分30，累计积分340|13800000001|0", Scalar("select fcontent+'|'+fsendmobile+'|'+rtrim(fstatus) from tb_sendMessage where fpzh='A1' and ftype='会员结算'"));
            // The number sent to is written back to the member card and the vehicle, which setup
            // left empty.
            Assert.Equal("13800000001", Scalar("select fmobilemsg from tb_card_member where fmcardno='C1'"));
            Assert.Equal("13800000001", Scalar("select fmobilemsg from tb_cl where fpzh='A1'"));
        }

        [Fact]
        public void WrongPasswordStopsTheSendWithTheApisMessage()
        {
            Exec("insert into Sys_info_model(ftype,fsubject,fcontent,fstatus) values('会员新入会','入会','欢迎入会','T')");
            // Changed only for this test; the constructor restores it before the next one.
            SendMessage.password = "wrong";
            List<string> shown = Click(() => new MessageSend_single(Rows(new[] { "张三", "A1", "13800000001", "C1" }), Conn, "会员新入会", "sms_test"), "btnOk_Click");
            // Exactly one box, holding the account error, and no message row written.
            Assert.Equal(new[] { "账户信息有误,请确认后重试!" }, shown);
            Assert.Equal("0", Scalar("select count(*) from tb_sendMessage"));
        }

        [Fact]
        public void EmptyMobileSendsAndRecordsNothing()
        {
            Exec("insert into Sys_info_model(ftype,fsubject,fcontent,fstatus) values('会员新入会','入会','欢迎入会','T')");
            int before = Balance();
            List<string> shown = Click(() => new MessageSend_single(Rows(new[] { "张三", "A1", "", "C1" }), Conn, "会员新入会", "sms_test"), "btnOk_Click");
            Assert.Equal("发送失败,请检查手机号是否正确！", shown[shown.Count - 1]);
            // An unchanged balance shows the empty number was never sent to the API.
            Assert.Equal(before, Balance());
            Assert.Equal("0", Scalar("select count(*) from tb_sendMessage"));
        }

        [Fact]
        public void BatchSendGivesEachRowItsTextAndMarksTheVouchersReminded()
        {
            // The category is seeded in tb_card_para, then its template, then one voucher per
            // card, unreminded because ftxzt defaults to 'F'.
            Exec("insert into tb_card_para(fparatype,fparaname) values('短信类别','工时券到期')");
            Exec("insert into Sys_info_model(ftype,fsubject,fcontent,fstatus) values('工时券到期','到期','工时券%csjf%元即将到期','T')");
            Exec("insert into tb_card_itemdetail(fmcardno,Fitemtype,flimitdate) values('C1','工时券','2027-01-31') insert into tb_card_itemdetail(fmcardno,Fitemtype,flimitdate) values('C2','工时券','2027-01-31')");
            int before = Balance();
            DataTable dt = Rows(new[] { "张三", "A1", "13800000001", "C1" }, new[] { "李四", "A2", "13800000002", "C2" });
            // Only the second row gets 50, so the A2 record must read 50 while A1 keeps 30; two
            // rows drop the balance by 2.
            dt.Rows[1]["csjf"] = "50";
            List<string> shown = Click(() => new MessageSend_Batch(dt, Conn, "工时券到期", "sms_test", 0), "btnOk_Click");
            Assert.Equal("发送成功！", shown[shown.Count - 1]);
            Assert.Equal(before - 2, Balance());
            Assert.Equal("工时券50元即将到期", Scalar("select fcontent from tb_sendMessage where fpzh='A2' and fstatus='0'"));
            // Both vouchers must have gone from F to T after the send.
            Assert.Equal("2", Scalar("select count(*) from tb_card_itemdetail where ftxzt='T'"));
        }

        [Fact]
        public void BatchChoiceTogglesOnTheChoiceColumn()
        {
            DataTable dt = Rows(new[] { "张三", "A1", "13800000001", "C1" });
            // The choice is cleared first, so the click must be what turns it back on.
            dt.Rows[0]["fchoice"] = "";
            Click(() =>
            {
                MessageSend_Batch f = new MessageSend_Batch(dt, Conn, "工时券到期", "sms_test", 0);
                // The args (0, 0) name column 0 of row 0, and colChoice on row 0 is made current
                // in Shown before the handler runs.
                f.Shown += (s, e) => { DataGridView g = (DataGridView)f.Controls["dgvMessage"]; g.CurrentCell = g.Rows[0].Cells["colChoice"]; };
                return f;
            }, "dgvMessage_CellClick", new DataGridViewCellEventArgs(0, 0));
            Assert.Equal("√", dt.Rows[0]["fchoice"]);
        }

        [Fact]
        public void BatchSendAfterCancelSendsNothing()
        {
            int before = Balance();
            DataTable dt = Rows(new[] { "张三", "A1", "13800000001", "C1" });
            List<string> shown = Click(() =>
            {
                MessageSend_Batch f = new MessageSend_Batch(dt, Conn, "工时券到期", "sms_test", 0);
                f.Shown += (s, e) =>
                {
                    // Cancel runs in Shown, then a text is typed; the expected last box says there
                    // is no customer to send to, so the chosen row must be gone and nothing
                    // charged.
                    f.GetType().GetMethod("btnCancel_Click", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(f, new object[] { null, EventArgs.Empty });
                    f.Controls.Find("txtDxnr", true)[0].Text = "本月保养八折";
                };
                return f;
            }, "btnOk_Click");
            Assert.Equal("没有需要发送短信的客户！", shown[shown.Count - 1]);
            Assert.Equal(before, Balance());
        }

        // A form whose handler sends one text to every number in groups of 10000.
        class OneTextForm : Form
        {
            public string Numbers, Result;
            /// <summary>
            /// Not wired to any event; Click calls it by name through reflection.
            /// </summary>
            void Send(object sender, EventArgs e) { Result = SendMessage.send_Batch(Numbers, "本月保养八折"); }
        }

        [Fact]
        public void BatchSendOfOneTextReachesEveryGroupOfTenThousandNumbers()
        {
            OneTextForm form = new OneTextForm();
            // 10001 numbers from 13900000000 to 13900010000 make one full group of 10000 and a
            // group of 1, so both groups must go out for the balance to drop by 10001.
            form.Numbers = string.Join(",", Enumerable.Range(0, 10001).Select(i => (13900000000L + i).ToString()).ToArray());
            int before = Balance();
            Assert.Empty(Click(() => form, "Send"));
            Assert.Equal("0", form.Result);
            Assert.Equal(before - 10001, Balance());
        }

        [Fact]
        public void ReissueResendsFailedMessagesAndLeavesBadNumbersFailed()
        {
            // Each string closes and reopens quotes, so the first insert becomes
            // values('A1','13800000001','生日祝福','1'): plate, number, category and failed status 1.
            foreach (string r in new[] { "A1','13800000001','生日祝福", "A2','13800000002','保险到期", "A3','123','生日祝福" })
                Exec("insert into tb_sendMessage(fpzh,fsendmobile,ftype,fstatus) values('" + r + "','1')");
            // Each grid row carries the fid of its stored message, read back because the identity
            // values differ from run to run.
            DataTable dt = Rows(new[] { "张三", "A1", "13800000001", "C1", "生日祝福", Scalar("select fid from tb_sendMessage where fpzh='A1'") },
                new[] { "李四", "A2", "13800000002", "C2", "保险到期", Scalar("select fid from tb_sendMessage where fpzh='A2'") },
                new[] { "王五", "A3", "123", "C3", "生日祝福", Scalar("select fid from tb_sendMessage where fpzh='A3'") });
            int before = Balance();
            List<string> shown = Click(() => new MessageSend_Reissue(dt, Conn, "sms_test"), "btnOk_Click");
            Assert.Equal("发送成功！", shown[shown.Count - 1]);
            // Only the two valid numbers are charged; the A3 row with number 123 must keep status
            // 1.
            Assert.Equal(before - 2, Balance());
            Assert.Equal("1", Scalar("select count(*) from tb_sendMessage where fstatus='1' and fpzh='A3'"));
            // One member info row of the matching type is expected per resent message, two in all.
            Assert.Equal("2", Scalar("select count(*) from tb_card_member_info where ftype in ('客户生日','客户保险')"));
        }

        [Fact]
        public void ReissueChoiceOnASortedGridTicksOnlyTheClickedCustomer()
        {
            DataTable dt = Rows(new[] { "张三", "A1", "13800000001", "C1" }, new[] { "李四", "A2", "13800000002", "C2" });
            foreach (DataRow r in dt.Rows) r["fchoice"] = "";
            Click(() =>
            {
                MessageSend_Reissue f = new MessageSend_Reissue(dt, Conn, "sms_test");
                f.Shown += (s, e) =>
                {
                    DataGridView g = (DataGridView)f.Controls.Find("dgvMessage", true)[0];
                    // Sorting by plate descending puts A2 on grid row 0, which is row 1 of the
                    // table, so the click must tick the table row behind the sorted grid row,
                    // giving "|√".
                    g.Sort(g.Columns["colPzh"], System.ComponentModel.ListSortDirection.Descending);
                    g.CurrentCell = g.Rows[0].Cells["colChoice"];
                };
                return f;
            }, "dgvMessage_CellClick", new DataGridViewCellEventArgs(0, 0));
            Assert.Equal("|√", dt.Rows[0]["fchoice"] + "|" + dt.Rows[1]["fchoice"]);
        }
    }
}
