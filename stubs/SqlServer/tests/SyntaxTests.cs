using System;
using System.Data;
using System.IO;
using System.Linq;
using Xunit;

namespace SqlServer.Tests
{
    // T-SQL as the program writes it: DDL, catalogue probes, functions, conversions, joins.
    public class SyntaxTests
    {
        [Fact]
        public void TableDdlAndCatalogue()
        {
            using (var c = Db.Open())
            {
                Db.Exec(c, "if object_id('s_card_v') is not null drop view s_card_v");
                Db.Exec(c, "if exists(select * from sysobjects where name='s_card') drop table s_card");
                Db.Exec(c, "CREATE TABLE [dbo].[S_Card] ([fid] [int] IDENTITY (1, 1) NOT NULL, [Fcode] [varchar] (8) NOT NULL DEFAULT (''), " +
                    "[fdate] [smalldatetime] NOT NULL DEFAULT (''), fmoney numeric(18,2) not null default(0), CONSTRAINT pk_s_card PRIMARY KEY clustered (fid) ON [PRIMARY] )");
                Assert.Equal(1, Db.Scalar(c, "select count(*) from dbo.sysobjects where id = object_id(N'[dbo].[s_card]') and OBJECTPROPERTY(id, N'IsUserTable') = 1"));
                Db.Exec(c, "insert into s_card values('A', '', '12.50')");
                var e = Assert.Throws<System.Data.SqlClient.SqlException>(() => Db.Exec(c, "insert into s_card(fcode, fdate) values('B', '2099-12-31')"));
                Assert.Equal(242, e.Number);
                Db.Exec(c, "alter table S_card add fnew varchar(20) not null default('x') with values");
                Db.Exec(c, "alter table s_card alter column fcode varchar(200) not null");
                Assert.Equal(200, Convert.ToInt32(Db.Scalar(c, "select length from syscolumns where name='FCODE' and object_name(id)='S_Card'")));
                Assert.Equal("pk_s_card", Db.Scalar(c, "select name from sysobjects where xtype='PK' and parent_obj=(select id from sysobjects where name='s_card')"));
                var row = Db.Query(c, "select fid, fdate, fmoney, fnew from sqlserver_test.dbo.s_card with(nolock) where fcode='a '").Tables[0].Rows[0];
                Assert.Equal(1, row["fid"]);
                Assert.Equal(new DateTime(1900, 1, 1), row["fdate"]);
                Assert.Equal(12.50m, row["fmoney"]);
                Assert.Equal("x", row["fnew"]);
                Db.Exec(c, "create view s_card_v as select fcode, fmoney from s_card");
                Assert.Equal(12.50m, Db.Scalar(c, "select fmoney from s_card_v where fcode='A'"));
            }
        }

        [Fact]
        public void FunctionsAndConversions()
        {
            using (var c = Db.Open())
            {
                var r = Db.Query(c, "select convert(char(10), dateadd(month, 1, '2024-01-31'), 120) as d, datediff(month, '2024-01-31', '2024-02-01') dm, " +
                    "len('ab  ') l, charindex('B', 'abc') ci, isnull(null, '') + 'x' n, fx = rtrim(12.50) + '|', str(3.6) s, " +
                    "datepart(week, '2024-01-07') w, case when 'ABC' like '%b%' then 1 else 0 end lk").Tables[0].Rows[0];
                Assert.Equal("2024-02-29", r["d"]);
                Assert.Equal(1, r["dm"]);
                Assert.Equal(2, r["l"]);
                Assert.Equal(2, r["ci"]);
                Assert.Equal("x", r["n"]);
                Assert.Equal("12.50|", r["fx"]);
                Assert.Equal("         4", r["s"]);
                Assert.Equal(2, r["w"]);
                Assert.Equal(1, r["lk"]);
            }
        }

        [Fact]
        public void InsertSelectAndUpdateConvertToTheColumnTypes()
        {
            using (var c = Db.Open())
            {
                Db.Exec(c, "if object_id('s_dms') is not null drop table s_dms");
                Db.Exec(c, "if object_id('s_club') is not null drop table s_club");
                Db.Exec(c, "create table s_dms(fdate varchar(20), fmoney varchar(20)) create table s_club(fdate datetime, fmoney numeric(18,2), fnote varchar(10))");
                Db.Exec(c, "insert into s_dms values('2024-03-20 08:30', null) insert into s_dms values('', '12.50')");
                Assert.Equal(2, Db.Exec(c, "insert into s_club(fdate, fmoney, fnote) select fdate, isnull(fmoney, 0), fmoney from s_dms"));
                Db.Exec(c, "insert into s_club(fdate, fmoney) select '2023-05-18', '1.5' union all select '2023-05-19', '2'");
                Db.Exec(c, "update s_club set fdate=convert(char(10),fdate,120) where fmoney=0");
                var t = Db.Query(c, "select fdate, fmoney from s_club order by fdate").Tables[0];
                Assert.Equal(new DateTime(1900, 1, 1), t.Rows[0]["fdate"]);
                Assert.Equal(12.50m, t.Rows[0]["fmoney"]);
                Assert.Equal(new DateTime(2023, 5, 19), t.Rows[2]["fdate"]);
                Assert.Equal(new DateTime(2024, 3, 20), t.Rows[3]["fdate"]);
                Assert.Equal(0m, t.Rows[3]["fmoney"]);
            }
        }

        [Fact]
        public void UnionReturnsItsRowsSorted()
        {
            using (var c = Db.Open())
            {
                // frmIcPackageEdit_New's class list: the blank row first, as SQL Server's distinct sort gives it
                Db.Exec(c, "if object_id('s_class') is not null drop table s_class");
                Db.Exec(c, "create table s_class(fclsno int, fclsname varchar(20))");
                Db.Exec(c, "insert into s_class values(1, '普通卡') insert into s_class values(2, '金卡')");
                var t = Db.Query(c, "select top 1 '' as Fclsno,'' as Fclsname from s_class a union select a.Fclsno,a.Fclsname from s_class a").Tables[0];
                Assert.Equal("0|1|2", string.Join("|", t.Rows.Cast<DataRow>().Select(r => r["fclsno"].ToString())));
                Assert.Equal("2", Db.Query(c, "select fclsno from s_class union select 0 order by fclsno desc").Tables[0].Rows[0][0].ToString());
            }
        }

        [Fact]
        public void UpdateFromJoinAndSelectInto()
        {
            using (var c = Db.Open())
            {
                Db.Exec(c, "if object_id('s_item') is not null drop table s_item");
                Db.Exec(c, "if object_id('s_use') is not null drop table s_use");
                Db.Exec(c, "create table s_item(fno varchar(5), fqty numeric(18,2)) create table s_use(fno varchar(5), fqty numeric(18,2))");
                Db.Exec(c, "insert into s_item values('A', 5) insert into s_item values('b', 5) insert into s_use values('a', 2)");
                Assert.Equal(1, Db.Exec(c, "update s_item set fqty=a.fqty-b.fqty from s_item a with(nolock) join s_use b on a.fno=b.fno"));
                Db.Exec(c, "select top 1 fno, sum(fqty) as fqty into #s_sum from s_item group by fno order by fno");
                var t = Db.Query(c, "select fno, fqty from #s_sum").Tables[0];
                Assert.Equal(1, t.Rows.Count);
                Assert.Equal(3.00m, t.Rows[0]["fqty"]);
            }
        }

        [Fact]
        public void BackupWritesADump()
        {
            string file;
            using (var c = Db.Open())
            {
                // frmDBBack: the backup goes beside the data file, a Windows path
                var mdf = (string)Db.Scalar(c, "select convert(char(100),filename) from master.dbo.sysdatabases where name='sqlserver_test'");
                file = mdf.Substring(0, mdf.LastIndexOf('\\')) + "\\sqlserver_test.bak";
                File.Delete(file.Replace('\\', '/'));
                Db.Exec(c, "if object_id('s_backup') is null create table s_backup(fname varchar(10))");
                Db.Exec(c, "backup database sqlserver_test to disk='" + file + "' with init");
            }
            file = file.Replace('\\', '/');
            Assert.Contains("s_backup", File.ReadAllText(file));
        }
    }
}
