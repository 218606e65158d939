using System.Data;
using System.Data.SqlClient;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

namespace SqlServer.Tests
{
    // Connections to the running stand-in, database sqlserver_test.
    static class Db
    {
        public const string Cs = "Server=127.0.0.1,1433;Initial Catalog=sqlserver_test;User ID=sa;Password=Club2026;Connection timeout=30";

        public static SqlConnection Open()
        {
            var c = new SqlConnection(Cs);
            c.Open();
            return c;
        }

        public static int Exec(SqlConnection c, string sql, SqlTransaction tx = null)
        {
            using (var cmd = new SqlCommand(sql, c, tx)) return cmd.ExecuteNonQuery();
        }

        public static object Scalar(SqlConnection c, string sql, SqlTransaction tx = null)
        {
            using (var cmd = new SqlCommand(sql, c, tx)) return cmd.ExecuteScalar();
        }

        public static DataSet Query(SqlConnection c, string sql)
        {
            var ds = new DataSet();
            using (var da = new SqlDataAdapter(new SqlCommand(sql, c))) da.Fill(ds);
            return ds;
        }
    }
}
