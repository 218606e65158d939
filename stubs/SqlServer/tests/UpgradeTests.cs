/*
 * Seeds a database with empty tables and two parameter rows, then loads the program's executable
 * by reflection and runs its upgrade twice. Afterwards it checks the rows, the column width and
 * the rights that the upgrade should leave.
 */
using System;
using System.IO;
using System.Reflection;
using Xunit;

namespace SqlServer.Tests
{
    // 004_MC's own first-start upgrade (funAlterDB: AddTable, AlterTable, AddICTable,
    // InsertIcDefaultValue, funAddSecure) run through the stand-in, twice as on two starts.
    public class UpgradeTests
    {
        const string Database = "mc_upgrade_test";

        [Fact]
        public void FirstStartUpgradeRuns()
        {
            var dir = Path.GetDirectoryName(typeof(UpgradeTests).Assembly.Location);
            var mc = Assembly.LoadFrom(Path.GetFullPath(Path.Combine(dir, "../../../../../004_MC/src/bin/Debug/MC.exe")));
            var cs = Db.Cs.Replace("sqlserver_test", Database);
            using (var c = new System.Data.SqlClient.SqlConnection(cs))
            {
                c.Open();
                foreach (var t in new[] { "tb_cl", "tb_carpp", "tb_jswts", "tb_jszxx", "tb_icjsxx" })
                    Db.Exec(c, "if object_id('" + t + "') is null create table " + t + "(fid int identity(1,1) not null)");
                Db.Exec(c, "if object_id('tb_ywcs') is null create table tb_ywcs(fcstype varchar(20) not null default(''), fcsmc varchar(50) not null default(''), fcsvalue varchar(200) not null default(''), fsm varchar(200) not null default(''))");
                Db.Exec(c, "delete from tb_ywcs insert into tb_ywcs(fcstype,fcsmc,fcsvalue) values('CLUB','维修站编号','T001') insert into tb_ywcs(fcstype,fcsmc,fcsvalue) values('CLUB','维修站名称','测试站')");
            }
            var pub = mc.GetType("MC.modPublic", true);
            pub.GetMethod("OpenConnect").Invoke(null, new object[] { cs });
            var alter = mc.GetType("MC.modAlterDB", true).GetMethod("funAlterDB");
            Assert.True((bool)alter.Invoke(null, null));
            Assert.True((bool)alter.Invoke(null, null));
            using (var c = new System.Data.SqlClient.SqlConnection(cs))
            {
                c.Open();
                Assert.Equal(7, Db.Scalar(c, "select count(*) from Tb_card_class where fcmpno='T001'"));
                Assert.Equal(4000, Convert.ToInt32(Db.Scalar(c, "SELECT length FROM syscolumns WHERE name = 'ffsnr' AND id = (SELECT id FROM sysobjects WHERE name = 'sys_log')")));
                Assert.True(Convert.ToInt32(Db.Scalar(c, "select count(*) from sys_right where len(fuserid) >= 6")) > 0);
            }
        }
    }
}
