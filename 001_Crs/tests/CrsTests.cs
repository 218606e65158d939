/*
 * Tests the Crs connector end to end. Each test gets a freshly loaded club database that the real
 * register form has registered against the DMS. The test then checks what the copy and lookup
 * methods of CrsCls write into that database or return from it. Results are compared as sorted,
 * trimmed row strings built by Club.Rows, so the row order in the database does not matter.
 */
using DmsTests;
using Xunit;

namespace Crs.Tests
{
    // Club side: database crs_test; DMS side: database CrsDMS (stubs/DmsDatabases), both through the
    // SQL Server stand-in, started by stubs/start.sh.
    public class CrsTests
    {
        const string Db = "crs_test";
        static readonly string[] Dms = { "127.0.0.1,1433", "CrsDMS", "dms", "Dms2026" };

        /// <summary>
        /// xUnit runs this before every test, so each test starts from a reloaded club database and
        /// a fresh registration.
        /// </summary>
        public CrsTests()
        {
            Club.Load(Db);
            // Removes the Crs settings so that registration has to write all four again.
            Club.Sql(Db, "delete from tb_ywcs where fcsmc like 'Crs%'");
            var form = new frmRegisterDMS(Club.Conn(Db), Db);
            Club.Register(form, Dms);
            Assert.True(form.isSuccess);
            // Resets this static before every test so that no test starts with a value left by
            // another.
            PublicClass.DMSConnectString = "";
        }

        [Fact]
        public void RegisterStoresTheDmsInTheClubSettings()
        {
            // A server value that holds a comma still forms a single row string: that row joins
            // name and value into three comma-separated parts.
            Assert.Equal("Crs密码,Dms2026|Crs数据库名称,CrsDMS|Crs服务器地址,127.0.0.1,1433|Crs用户名,dms",
                         Club.Rows(Club.Sql(Db, "select fcsmc,fcsvalue from tb_ywcs where fcsmc like 'Crs%'"), "fcsmc", "fcsvalue"));
        }

        [Fact]
        public void CopiesBrandsSeriesAndCarTypes()
        {
            // The non-short-circuit & runs all three copies even if one returns false, so each one
            // is exercised.
            Assert.True(CrsCls.AddPp() & CrsCls.AddCx() & CrsCls.AddCllx());
            Assert.Equal("无品牌", Club.Rows(Club.Sql(Db, "select fpp from tb_carpp"), "fpp"));
            Assert.Equal("无品牌,奇骏|无品牌,轩逸", Club.Rows(Club.Sql(Db, "select fpp,fcxdl from tb_crmcxdl"), "fpp", "fcxdl"));
            Assert.Equal("奇骏,奇骏2.0XE,奇骏2.0XE|轩逸,轩逸1.6XL,轩逸1.6XL",
                         Club.Rows(Club.Sql(Db, "select fcrmcxdl,fcllx,fcxmc from tb_cllx"), "fcrmcxdl", "fcllx", "fcxmc"));
        }

        [Fact]
        public void CopiesRepairTypes()
        {
            Assert.True(CrsCls.AddWxlx());
            Assert.Equal("一般维修|首保", Club.Rows(Club.Sql(Db, "select fxllx from tb_xllx"), "fxllx"));
        }

        [Fact]
        public void CopiesStaffAndUpdatesTheNameOfAKnownOne()
        {
            // A staff row with the same code already exists, so the copy has to update its name
            // rather than add a second row.
            Club.Sql(Db, "insert into tb_zgxx(fzgdm,fxm,fxb) values('E01','旧名','T')");
            Assert.True(CrsCls.AddZgxx());
            Assert.Equal("E01,王建国,T|E02,李秀英,F", Club.Rows(Club.Sql(Db, "select fzgdm,fxm,fxb from tb_zgxx"), "fzgdm", "fxm", "fxb"));
        }

        [Fact]
        public void LooksUpCarsAndTakesThePlateOfAnUnplatedCarFromItsVin()
        {
            // The car without a plate gets the last seven characters of its VIN as its plate:
            // LGBM2AE05BY200002 gives Y200002.
            var found = CrsCls.GetCl("", "", "陈");
            Assert.Equal("Y200002,LGBM2AE05BY200002,陈芳,奇骏2.0XE,奇骏", Club.Rows(found, "fpzh", "fdph", "fkhmc", "fcllx", "fcrmcxdl"));
            Assert.Equal("沪A12345,张伟,13800001111,2024-03-15", Club.Rows(CrsCls.GetCl("沪A12345"), "fpzh", "fkhmc", "fmobile", "flzrq"));
        }

        [Fact]
        public void RepairOrdersHideTheUnsettledOnesUnlessAsked()
        {
            // With F as the last argument only the settled order comes back; T with a date range
            // also returns the order that is still in repair.
            Assert.Equal("W2026001,结算,200.00,王建国", Club.Rows(CrsCls.GetWts("沪A12345", "", "", "", "", "F"), "fwtsh", "fwtszt", "fzje", "fywjd"));
            Assert.Equal("W2026001,结算|W2026002,在修", Club.Rows(CrsCls.GetWts("沪A12345", "2026-01-01", "2026-05-01", "", "", "T"), "fwtsh", "fwtszt"));
        }

        [Fact]
        public void AWrongDmsPasswordOpensTheRegisterFormAndTheNewOneIsUsed()
        {
            // The wrong stored password makes GetCl fail to connect and open the register form.
            // Club.Modal fills that form with the correct values once, after which the lookup
            // succeeds and the password row holds the correct value again.
            Club.Sql(Db, "update tb_ywcs set fcsvalue='wrong' where fcsmc='Crs密码'");
            System.Data.DataTable cars = null;
            Club.Modal(() => cars = CrsCls.GetCl("沪A12345"), Dms);
            Assert.Equal("沪A12345", Club.Rows(cars, "fpzh"));
            Assert.Equal("Dms2026", Club.Rows(Club.Sql(Db, "select fcsvalue from tb_ywcs where fcsmc='Crs密码'"), "fcsvalue"));
        }
    }
}
