/*
 * Tests the VALRABEX connector against a club database and a DMS web service. It covers
 * registering and logging in; copying brands, series, car types, repair types and staff; looking
 * up cars, orders and settlement lines; and the data-collection form that imports DMS replies into
 * club tables. Before every test the constructor copies the Sys, Analysis and Log folders next to
 * the runner, reloads the club tables, seeds the DMS login rows, and points PublicClass and
 * DbHelperSQL at the test database. Private form handlers are called through reflection, and
 * Club.Modal closes any modal box they open.
 */
using System;
using System.Data;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace VALRABEX.Tests
{
    using DmsTests;

    // Club side: database valrabex_test through the SQL Server stand-in (tables from 004_MC/db/SVW.sql);
    // DMS side: the web-service stand-in on 127.0.0.1:18002 (stubs/VALRABEXDms, store data/*.tsv).
    // Both are started by stubs/start.sh. The code reads Sys\ and Analysis\ beside the running program,
    // which under the xunit console is the runner's folder: they are copied there.
    public class VALRABEXTests
    {
        const string Db = "valrabex_test";

        public VALRABEXTests()
        {
            string bin = AppDomain.CurrentDomain.BaseDirectory;
            // Log is created even when the build has no Log folder, because tests write reply
            // files into it.
            foreach (string sub in new[] { "Sys", "Analysis", "Log" })
            {
                Directory.CreateDirectory(Path.Combine(Application.StartupPath, sub));
                if (Directory.Exists(Path.Combine(bin, sub)))
                    foreach (string f in Directory.GetFiles(Path.Combine(bin, sub)))
                    {
                        string to = Path.Combine(Application.StartupPath, sub, Path.GetFileName(f));
                        // Copies a file only when it is missing or changed, so unchanged files
                        // already next to the runner are left alone.
                        if (!File.Exists(to) || File.ReadAllText(to) != File.ReadAllText(f)) File.Copy(f, to, true);
                    }
            }
            Club.Load(Db);
            // Empties the tables that the copy and collection code fill and replaces the DMS login
            // rows, so every test starts from the same three settings.
            Sql("delete from tb_cl; delete from tb_kh; delete from tb_wts; delete from tb_jswts; delete from tb_jszxx; delete from tb_jsxlgw; delete from tb_wgckmx; delete from tb_ck; " +
                "delete from tb_ywcs where fcsmc like 'DMS%'; " +
                "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS用户名','gm01',''); " +
                "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS密码','GM2026',''); " +
                "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS站编号','10001','')");
            // The code under test reads these statics, so they must point at the test database
            // before any of it runs.
            PublicClass.ConnectString = Club.Conn(Db);
            PublicClass.strDBName = Db;
            DBUtility.DbHelperSQL.connectionString = Club.Conn(Db);
        }

        static DataTable Sql(string sql) => Club.Sql(Db, sql);

        static string Rows(DataTable dt, params string[] cols) => Club.Rows(dt, cols);

        static void Call(object form, string method)
        {
            // Calls a private event handler as if the event had fired, with a null sender. A
            // misspelt name leaves GetMethod returning null, and the call throws.
            form.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, new object[] { null, EventArgs.Empty });
        }

        /// <summary>
        /// Searches nested controls too. A missing name throws, because the result array is empty.
        /// </summary>
        static Control Find(Control parent, string name) => parent.Controls.Find(name, true)[0];

        [Fact]
        public void RegisterSavesTheLoginAndLogsIn()
        {
            // Removing the settings makes the form write them from scratch, including the
            // docking-system row that the test checks.
            Sql("delete from tb_ywcs where fcsmc like 'DMS%' or fcsmc='对接DMS系统'");
            var form = new frmRegisterDMS();
            form.Show();
            Find(form, "txtSSTNO").Text = "10001";
            Find(form, "TxtUsername").Text = "gm01";
            Find(form, "TxtPassword").Text = "GM2026";
            // The register button is a ToolStripButton, so it is reached through the Items of its
            // ToolStrip. Clicking inside Club.Modal closes the message boxes that the click opens.
            Club.Modal(() => ((ToolStripButton)((ToolStrip)Find(form, "toolStrip1")).Items["btnRegist"]).PerformClick());
            // LoginSuccess returns no message when the saved login works.
            Assert.Equal("", PublicClass.LoginSuccess());
            Assert.Equal("DMS密码,GM2026|DMS用户名,gm01|DMS站编号,10001|对接DMS系统,上海通用",
                         Rows(Sql("select fcsmc,fcsvalue from tb_ywcs where fcsmc like 'DMS%' or fcsmc='对接DMS系统'"), "fcsmc", "fcsvalue"));
        }

        [Fact]
        public void WrongPasswordIsRefusedAndNothingIsCopied()
        {
            Sql("update tb_ywcs set fcsvalue='wrong' where fcsmc='DMS密码'");
            // On a refused login LoginSuccess returns the text asking for re-registration; AddPp
            // then reports failure and writes no brand.
            Assert.Equal("登录失败,用户密码错误,请重新注册DMS", PublicClass.LoginSuccess());
            Assert.False(GMCls.AddPp());
            Assert.Equal(0, Sql("select * from tb_carpp").Rows.Count);
        }

        [Fact]
        public void PasswordWithAmpersandPercentAndPlusLogsIn()
        {
            // A password containing +, & and % checks that the value reaches the service
            // unaltered. Sent unencoded in a form body, + would become a space, & would split the
            // field, and %26 would decode to &.
            Sql("update tb_ywcs set fcsvalue='gm03' where fcsmc='DMS用户名'; update tb_ywcs set fcsvalue='GM+20&%26' where fcsmc='DMS密码'");
            Assert.Equal("", PublicClass.LoginSuccess());
        }

        [Fact]
        public void BrandsAreCopied()
        {
            Assert.True(GMCls.AddPp());
            Assert.Equal("别克|雪佛兰", Rows(Sql("select fpp from tb_carpp"), "fpp"));
        }

        [Fact]
        public void SeriesAreCopiedWithTheirBrand()
        {
            Assert.True(GMCls.AddCx());
            Assert.Equal("别克,君威|雪佛兰,科鲁兹", Rows(Sql("select fpp,fcxdl from tb_crmcxdl"), "fpp", "fcxdl"));
        }

        [Fact]
        public void CarTypesAreAddedThenUpdated()
        {
            // A car type with the same code already exists with an old name and a blank brand and
            // series, so the copy has to update it in place.
            Sql("insert into tb_cllx(fcllx,fcxmc,fcs,fcrmcxdl) values('BK0101','旧名称','','')");
            Assert.True(GMCls.AddCllx());
            Assert.Equal("BK0101,君威2.0T精英版,别克,君威|XFL0101,科鲁兹1.5L手动版,雪佛兰,科鲁兹",
                         Rows(Sql("select fcllx,fcxmc,fcs,fcrmcxdl from tb_cllx"), "fcllx", "fcxmc", "fcs", "fcrmcxdl"));
        }

        [Fact]
        public void RepairTypesAreCopied()
        {
            Assert.True(GMCls.AddWxlx());
            Assert.Equal("一般维修|常规保养", Rows(Sql("select fxllx from tb_xllx"), "fxllx"));
        }

        [Fact]
        public void StaffInServiceAreCopied()
        {
            Assert.True(GMCls.AddZgxx());
            Assert.Equal("E001,王强,T,是|E002,李娜,F,否", Rows(Sql("select fzgdm,fxm,fxb,fisfwgw from tb_zgxx"), "fzgdm", "fxm", "fxb", "fisfwgw"));
        }

        [Fact]
        public void CarsAreLookedUpWithNamesAndPlateFromVin()
        {
            // Empty filters return every car. The car without a plate gets the last seven
            // characters of its VIN, so LSGJB84J5DY654321 gives Y654321.
            var cars = GMCls.GetCl("", "");
            Assert.Equal("Y654321,LSGJB84J5DY654321,南京恒达物流有限公司,雪佛兰,科鲁兹,科鲁兹1.5L手动版|沪A12345,LSGGA54Y0CS123456,张伟,别克,君威,君威2.0T精英版",
                         Rows(cars, "fpzh", "fdph", "fkhmc", "fpp", "fcrmcxdl", "fcllx"));
            // A plate filter narrows the result to the single matching car.
            Assert.Equal(1, GMCls.GetCl("沪A12345", "").Rows.Count);
        }

        [Fact]
        public void SettledRepairOrdersAreLookedUp()
        {
            var orders = GMCls.GetWts("2026-12-01", "2026-12-31", "", "");
            Assert.Equal("RO202612001,JS202612001,常规保养,200.00,440.00,640.00|RO202612002,JS202612002,一般维修,500.00,480.00,959.50",
                         Rows(orders, "fwtsh", "fjsdjh", "fxllx", "fgsf", "fwxflje", "fzje"));
        }

        [Fact]
        public void LabourAndPartsLinesOfASettlement()
        {
            // Labour lines are fetched by one settlement number and parts lines by the other.
            Assert.Equal("G101,检查制动系统,1.50,300.00|G102,更换前刹车片,1.00,200.00",
                         Rows(GMCls.GetXlgw("JS202612002"), "fgwh", "fgwmc", "fxlgs", "fzqgsf"));
            Assert.Equal("K01,P1001,机油滤清器,60.00|K02,P9001,全合成机油4L,380.00",
                         Rows(GMCls.GetXlpj("JS202612001"), "fckdm", "fpjdm", "fpjmc", "fjehj"));
        }

        [Fact]
        public void DataCollectionCopiesTheDmsIntoTheClubTables()
        {
            // Sets the club's station number to match the DMS station number seeded in the
            // constructor.
            Sql("update tb_ywcs set fcsvalue='10001' where fcsmc='维修站编号'");
            var form = new frmDataCollection();
            // The form is never shown; calling Load directly prepares it.
            Call(form, "frmDataCollection_Load");
            var last = (DateTimePicker)Find(form, "dtpLastTime");
            var now = (DateTimePicker)Find(form, "dtpCurrentDate");
            IntPtr shown = last.Handle + (int)now.Handle;
            // Pins the collection window to a fixed range so that the service's data falls inside
            // it.
            last.Value = new DateTime(2026, 12, 1);
            now.Value = new DateTime(2026, 12, 14);
            Club.Modal(() => Call(form, "btnsend_Click"));
            // open orders refill tb_wts; settled ones land in the staging table from the fixed-width reply
            Assert.Equal("RO202612003,沪A12345,23480.00", Rows(Sql("select fwtsh,fpzh,fgls from tb_wts"), "fwtsh", "fpzh", "fgls"));
            Assert.Equal("JS202612001,RO202612001,640.00|JS202612002,RO202612002,959.50",
                         Rows(Sql("select balance_no,ro_no,total_amount from TT_BALANCE_ACCOUNTS"), "balance_no", "ro_no", "total_amount"));
            // The constructor emptied tb_ck, so both warehouses come from this run.
            Assert.Equal("K01,配件总库|K02,油品库", Rows(Sql("select fckdm,fckmc from tb_ck"), "fckdm", "fckmc"));
        }

        [Fact]
        public void DataCollectionKeepsTheOpenOrdersWhenTheirReplyIsCutOff()
        {
            // An open order already in tb_wts has to survive the failed import.
            Sql("insert into tb_wts(fwtsh,fpzh) values('RO202612003','沪A12345')");
            // The reply stops in the middle of an element, so it cannot be parsed as XML.
            File.WriteAllText(Path.Combine(Application.StartupPath, "Log", "repairWjs_cut.txt"),
                              "<?xml version=\"1.0\" encoding=\"UTF-8\"?><response><result>success</result><TT_BALANCE_ACCOUNTS><roNo>RO2026");
            var form = new frmDataCollection();
            Call(form, "frmDataCollection_Load");
            object imported = null;
            // The importer is private and returns a bool, so it is invoked through reflection with
            // a file name in Log and the target staging table.
            Club.Modal(() => imported = form.GetType().GetMethod("InsertDataTableXml_WJS", BindingFlags.Instance | BindingFlags.NonPublic)
                                            .Invoke(form, new object[] { "repairWjs_cut.txt", "TT_BALANCE_ACCOUNTSTMP" }));
            // Invoke returns the bool boxed, hence the comparison with the object false.
            Assert.Equal(false, imported);
            Assert.Equal("RO202612003", Rows(Sql("select fwtsh from tb_wts"), "fwtsh"));
        }
    }
}
