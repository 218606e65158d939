/*
 * Checks DMS registration and the copying and lookup calls of BRADETOCls against a club database
 * and a DMS database. The constructor loads the club data through Club, removes the stored SRT
 * settings and registers the DMS again with a fresh frmRegisterDMS. Every test therefore starts
 * from the settings one registration wrote. Each test compares the text Club.Rows makes of the
 * result rows with a fixed expected string.
 */
using DmsTests;
using Xunit;

namespace BRADETO.Tests
{
    // Club side: database bradeto_test; DMS side: database BradetoDMS (stubs/DmsDatabases), both
    // through the SQL Server stand-in, started by stubs/start.sh.
    public class BRADETOTests
    {
        const string Db = "bradeto_test";
        /// <summary>
        /// Server, database, user and password, in the order the first test finds them stored as
        /// settings.
        /// </summary>
        static readonly string[] Dms = { "127.0.0.1,1433", "BradetoDMS", "dms", "Dms2026" };
        const string Vin = "LFV2A21K5D3000001";

        public BRADETOTests()
        {
            Club.Load(Db);
            Club.Sql(Db, "delete from tb_ywcs where fcsmc like 'SRT%'");
            // Constructing the form sets BRADETOCls.strConn and str_SvwName, which the later calls
            // in each test go on using.
            var form = new frmRegisterDMS(Club.Conn(Db), Db);
            Club.Register(form, Dms);
            Assert.True(form.isSuccess);
            // Reset so each test starts from the same static value.
            PublicClass.DMSConnectString = "";
        }

        [Fact]
        public void RegisterStoresTheDmsInTheClubSettings()
        {
            Assert.Equal("SRT密码,Dms2026|SRT数据库名称,BradetoDMS|SRT服务器地址,127.0.0.1,1433|SRT用户名,dms",
                         Club.Rows(Club.Sql(Db, "select fcsmc,fcsvalue from tb_ywcs where fcsmc like 'SRT%'"), "fcsmc", "fcsvalue"));
        }

        [Fact]
        public void CopiesBrandsSeriesAndTheCarTypesInUse()
        {
            // & rather than && makes all three copies run even when one returns false.
            Assert.True(BRADETOCls.AddPp() & BRADETOCls.AddCx() & BRADETOCls.AddCllx());
            Assert.Equal("AUDI|VW|大众|奥迪", Club.Rows(Club.Sql(Db, "select fpp from tb_carpp"), "fpp"));
            Assert.Equal("AUDI,AUDI|VW,VW|大众,大众|奥迪,奥迪", Club.Rows(Club.Sql(Db, "select fpp,fcxdl from tb_crmcxdl"), "fpp", "fcxdl"));
            Assert.Equal("AUDI,FV7200,A4L 2.0T|VW,FV7160,宝来1.6|VW,FV7161,宝来1.6自动",
                         Club.Rows(Club.Sql(Db, "select fcs,fcllx,fcxmc from tb_cllx"), "fcs", "fcllx", "fcxmc"));
        }

        [Fact]
        public void CopiesRepairTypes()
        {
            Assert.True(BRADETOCls.AddWxlx());
            Assert.Equal("保养|维修", Club.Rows(Club.Sql(Db, "select fxllx from tb_xllx"), "fxllx"));
        }

        [Fact]
        public void CopiesTheStaffInServiceAndUpdatesTheNameOfAKnownOne()
        {
            // A staff member already present under an old name must end up with the DMS name and
            // not be added twice.
            Club.Sql(Db, "insert into tb_zgxx(fzgdm,fxm) values('S01','旧名')");
            Assert.True(BRADETOCls.AddZgxx());
            Assert.Equal("S01,赵强|S02,孙丽", Club.Rows(Club.Sql(Db, "select fzgdm,fxm from tb_zgxx"), "fzgdm", "fxm"));
        }

        [Fact]
        public void LooksUpCarsAndTakesThePlateOfAnUnplatedCarFromItsVin()
        {
            // The unplated car gets fpzh 3000002, the last seven characters of its VIN
            // LFV3A28W7E3000002.
            Assert.Equal("3000002,LFV3A28W7E3000002,单位车,,FV7200,AUDI",
                         Club.Rows(BRADETOCls.GetCl("", "", "示范物流"), "fpzh", "fdph", "fclxz", "fsfzh", "fcllx", "fpp"));
            Assert.Equal("吉A88888,刘洋,私家车,13611110001", Club.Rows(BRADETOCls.GetCl(Vin), "fpzh", "fkhmc", "fclxz", "fmobile"));
        }

        [Fact]
        public void RepairOrdersHideTheInRepairOnesUnlessAsked()
        {
            // With F and no date range only the settled order comes back; T with a range adds the
            // order still in repair.
            Assert.Equal("B26030001,保养,结算,410.00", Club.Rows(BRADETOCls.GetWts(Vin, "", "", "", "", "F"), "fwtsh", "fxllx", "fwtszt", "fzje"));
            Assert.Equal("B26030001,结算|R26040002,在修", Club.Rows(BRADETOCls.GetWts(Vin, "2026-01-01", "2026-05-01", "", "", "T"), "fwtsh", "fwtszt"));
        }

        [Fact]
        public void AWrongDmsPasswordOpensTheRegisterFormAndTheNewOneIsUsed()
        {
            // The stored password is broken first; the lookup must still return the car, and the
            // setting must then hold the password from Dms again, as registration writes it
            // through SetValue.
            Club.Sql(Db, "update tb_ywcs set fcsvalue='wrong' where fcsmc='SRT密码'");
            System.Data.DataTable cars = null;
            Club.Modal(() => cars = BRADETOCls.GetCl(Vin), Dms);
            Assert.Equal("吉A88888", Club.Rows(cars, "fpzh"));
            Assert.Equal("Dms2026", Club.Rows(Club.Sql(Db, "select fcsvalue from tb_ywcs where fcsmc='SRT密码'"), "fcsvalue"));
        }
    }
}
