/*
 * Tests the MiteFen connector against a club database and a DB2 DMS. It covers registering the
 * DMS, refusing an unreachable one, copying brands, series, car types, repair types and staff, and
 * looking up cars, repair orders and settlement lines. Before every test the constructor rebuilds
 * the club tables from SVW.sql, clears the tables the copies fill, seeds the two DMS settings and
 * points the MiteFen statics at the test database. Results are compared as sorted, trimmed row
 * strings.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using Xunit;

namespace MiteFen.Tests
{
    // Club side: database mitefen_test through the SQL Server stand-in (tables from 004_MC/db/SVW.sql);
    // DMS side: the DB2 stand-in (stubs/DB2, database infodms). Both are started by stubs/start.sh.
    public class MiteFenTests
    {
        const string Db = "mitefen_test";
        const string Club = "Data Source=127.0.0.1,1433;Initial Catalog=" + Db + ";User ID=sa;Password=Club2026";

        public MiteFenTests()
        {
            // Walks up from the test binary folder until it finds SVW.sql. If it never finds it,
            // GetDirectoryName eventually returns null and Path.Combine throws.
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "004_MC/db/SVW.sql"))) dir = Path.GetDirectoryName(dir);
            // SqlClient cannot run a script that contains GO separators. The script is therefore
            // split on lines holding only GO, in any letter case, and each non-empty batch runs on
            // its own.
            foreach (string batch in Regex.Split(File.ReadAllText(Path.Combine(dir, "004_MC/db/SVW.sql")), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                if (batch.Trim() != "") Sql(batch);
            Sql("delete from tb_carpp; delete from tb_crmcxdl; delete from tb_cllx; delete from tb_xllx; delete from tb_zgxx; " +
                "delete from tb_ywcs where fcsmc in ('DMS服务器IP','DMS数据库名'); " +
                "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS服务器IP','127.0.0.1','DMS服务器IP'); " +
                "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('CLUB','DMS数据库名','infodms','DMS数据库名')");
            // The copy and lookup methods read these statics, so they are set before any test
            // calls them.
            MiteFen.strConn = Club;
            MiteFen.str_SvwName = Db;
        }

        static DataTable Sql(string sql)
        {
            using (var da = new SqlDataAdapter(sql, Club))
            {
                var dt = new DataTable();
                da.Fill(dt);
                return dt;
            }
        }

        static string Rows(DataTable dt, params string[] cols)
        {
            // Sorting the joined strings makes the comparison independent of row order.
            return string.Join("|", dt.Rows.Cast<DataRow>().Select(r => string.Join(",", cols.Select(c => Convert.ToString(r[c]).Trim()))).OrderBy(s => s));
        }

        // Closes the message boxes and dialogs that the code under test opens modally.
        static void Dismissing(Action action)
        {
            // A WinForms timer ticks only while a message loop runs, and the modal loop of a
            // message box or dialog supplies one. Each tick closes every open modal form.
            using (var t = new Timer { Interval = 100 })
            {
                t.Tick += (s, e) => { foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList()) f.Close(); };
                t.Start();
                action();
            }
        }

        [Fact]
        public void RegisterStoresTheDmsAndConnects()
        {
            // With these rows gone, registration has to go through the insert branch of SetValue.
            Sql("delete from tb_ywcs where fcsmc in ('DMS服务器IP','DMS数据库名')");
            var form = new frmRegisterDB2(Club, Db);
            form.Show();
            // Looking controls up directly by name works because the form adds them straight to
            // its own collection.
            form.Controls["txtIp"].Text = "127.0.0.1";
            form.Controls["txtDb"].Text = "infodms";
            Dismissing(() => ((Button)form.Controls["btnOk"]).PerformClick());
            Assert.True(form.isSuccess);
            Assert.Equal("DMS数据库名,infodms|DMS服务器IP,127.0.0.1",
                         Rows(Sql("select fcsmc,fcsvalue from tb_ywcs where fcsmc like 'DMS%'"), "fcsmc", "fcsvalue"));
        }

        [Fact]
        public void UnreachableDmsIsRefused()
        {
            Sql("update tb_ywcs set fcsvalue='no_such_dms' where fcsmc='DMS数据库名'");
            bool ok = true;
            // The database name points at nothing, so the connection check has to return false;
            // any box it opens is closed.
            Dismissing(() => ok = MiteFen.IsConnection_DB2(Club, Db));
            Assert.False(ok);
        }

        [Fact]
        public void BrandsSeriesAndCarTypesAreCopied()
        {
            // An existing M001 with old values checks that the copy updates the row rather than
            // duplicating it.
            Sql("insert into tb_cllx(fcs,fcrmcxdl,fcllx,fcxmc) values('旧','旧','M001','旧车型')");
            // Unlike the Crs test, && stops at the first false, so a failing AddPp would hide the
            // other two.
            Assert.True(MiteFen.AddPp() && MiteFen.AddCx() && MiteFen.AddCllx());
            Assert.Equal("大众|斯柯达", Rows(Sql("select fpp from tb_carpp"), "fpp"));
            Assert.Equal("大众,朗逸|斯柯达,明锐", Rows(Sql("select fpp,fcxdl from tb_crmcxdl"), "fpp", "fcxdl"));
            Assert.Equal("M001,大众,朗逸,朗逸 1.6L 自动舒适版|M002,斯柯达,明锐,明锐 1.4T 豪华版",
                         Rows(Sql("select fcllx,fcs,fcrmcxdl,fcxmc from tb_cllx"), "fcllx", "fcs", "fcrmcxdl", "fcxmc"));
        }

        [Fact]
        public void RepairTypesAreCopied()
        {
            Assert.True(MiteFen.AddWxlx());
            Assert.Equal("一般维修|定期保养", Rows(Sql("select fxllx from tb_xllx"), "fxllx"));
        }

        [Fact]
        public void StaffIsCopiedWithGenderAndTechnicianFlags()
        {
            // The existing E001 has its gender and flag values inverted, so the asserted row shows
            // that each column was overwritten.
            Sql("insert into tb_zgxx(fzgdm,fxm,fxb,fisfwgw,fxlg) values('E001','旧名','F','否','T')");
            Assert.True(MiteFen.AddZgxx());
            Assert.Equal("E001,王五,T,是,F|E002,赵六,F,否,T", Rows(Sql("select fzgdm,fxm,fxb,fisfwgw,fxlg from tb_zgxx"), "fzgdm", "fxm", "fxb", "fisfwgw", "fxlg"));
        }

        [Fact]
        public void CarLookupFindsServicedAndSoldCars()
        {
            // The plate filter is a SQL fragment. A car without a licence, or whose licence
            // contains 无牌, is matched by characters 11 to 17 of its VIN instead.
            string plate = " and case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end ='浙A12345' ";
            // The second fragment picks a car by VIN, and the expected result holds both that car
            // and the plate match; 1000 is passed as the second argument.
            DataTable dt = MiteFen.GetCl(plate, 1000, " and substr(a.vin,11,7)='3300003' ");
            Assert.Equal("3300003,王芳,浙江省杭州市上城区,私家车|浙A12345,张三,杭州市西湖区文三路1号,私家车",
                         Rows(dt, "fpzh", "fkhmc", "flxdz", "fclxz"));
        }

        [Fact]
        public void RepairOrderLookupTakesTheLiveSettlement()
        {
            // The status filter is passed as a raw SQL fragment; the returned order carries its
            // settlement number.
            DataTable dt = MiteFen.GetWts(" and a.RO_STATUS='21021003' ");
            Assert.Equal("RO2026120001,王五,BA2026120001,已结算", Rows(dt, "fwtsh", "fywjd", "fjsdjh", "fwtszt"));
        }

        [Fact]
        public void SettlementLinesCarryTheAmountsReceived()
        {
            // Settlement lines are fetched by repair order number and settlement number together.
            Assert.Equal("L001,162.00,定期保养|L002,108.00,定期保养", Rows(MiteFen.GetXlgw("RO2026120001", "BA2026120001"), "fgwh", "fzhgsf", "fxllx"));
            Assert.Equal("06L115562,54.00|G052195M4,324.00", Rows(MiteFen.GetXlpj("RO2026120001", "BA2026120001"), "fpjdm", "fzhje"));
        }
    }
}
