using System;
using System.Data;
using System.Data.SqlClient;
using Xunit;

namespace SqlServer.Tests
{
    // Login, batches, errors, parameters, transactions and connection state, as SqlClient sees them.
    public class ProtocolTests
    {
        [Fact]
        public void WrongPasswordIsLoginFailed()
        {
            var e = Assert.Throws<SqlException>(() => new SqlConnection(Db.Cs.Replace("Club2026", "x")).Open());
            Assert.Equal(18456, e.Number);
        }

        [Fact]
        public void BatchGivesResultSetsAndRowCounts()
        {
            using (var c = Db.Open())
            {
                Db.Exec(c, "if object_id('p_batch') is not null drop table p_batch");
                Db.Exec(c, "create table p_batch(fno int, fname varchar(10))");
                Assert.Equal(3, Db.Exec(c, "insert into p_batch values(1,'a') insert into p_batch values(2,'b') update p_batch set fname='c' where fno=1"));
                var ds = Db.Query(c, "select * from p_batch order by fno select count(*) from p_batch");
                Assert.Equal(2, ds.Tables.Count);
                Assert.Equal("c", ds.Tables[0].Rows[0]["fname"]);
                Assert.Equal(2, ds.Tables[1].Rows[0][0]);
                var e = Assert.Throws<SqlException>(() => Db.Exec(c, "select * from p_missing"));
                Assert.Equal(208, e.Number);
            }
        }

        [Fact]
        public void ParametersReachTheStatement()
        {
            using (var c = Db.Open())
            using (var cmd = new SqlCommand("select @name + '!', @n + 1, @d", c))
            {
                cmd.Parameters.AddWithValue("@name", "张三");
                cmd.Parameters.AddWithValue("@n", 41);
                cmd.Parameters.AddWithValue("@d", new DateTime(2024, 2, 29, 8, 3, 0));
                using (var r = cmd.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal("张三!", r.GetString(0));
                    Assert.Equal(42, r.GetInt32(1));
                    Assert.Equal(new DateTime(2024, 2, 29, 8, 3, 0), r.GetDateTime(2));
                }
            }
        }

        [Fact]
        public void FailedStatementKeepsTheTransaction()
        {
            using (var c = Db.Open())
            {
                Db.Exec(c, "if object_id('p_tx') is not null drop table p_tx");
                Db.Exec(c, "create table p_tx(fno int primary key)");
                var tx = c.BeginTransaction();
                Db.Exec(c, "insert into p_tx values(1)", tx);
                Assert.Throws<SqlException>(() => Db.Exec(c, "insert into p_tx values(1)", tx));
                Db.Exec(c, "insert into p_tx values(2)", tx);
                tx.Commit();
                tx = c.BeginTransaction();
                Db.Exec(c, "delete from p_tx", tx);
                tx.Rollback();
                Assert.Equal(2, Db.Scalar(c, "select count(*) from p_tx"));
            }
        }

        [Fact]
        public void TempTableLivesWithItsConnection()
        {
            using (var c = Db.Open())
            using (var other = Db.Open())
            {
                Db.Exec(c, "select 1 as fno, space(5) as fname into #p_temp");
                Assert.Equal(1, Db.Scalar(c, "select count(*) from #p_temp"));
                Assert.Throws<SqlException>(() => Db.Scalar(other, "select count(*) from #p_temp"));
            }
            using (var again = Db.Open())
                Assert.Throws<SqlException>(() => Db.Scalar(again, "select count(*) from #p_temp"));
        }
    }
}
