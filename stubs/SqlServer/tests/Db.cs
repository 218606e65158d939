/*
 * Executes raw SQL on a caller-opened connection for tests.
 */
using System.Data.SqlClient;

namespace SqlServer.Tests
{
    // Connections to the running stand-in, database sqlserver_test.
    static class Db
    {
        public const string Cs = "Server=127.0.0.1,1433;Initial Catalog=sqlserver_test;User ID=sa;Password=Club2026;Connection timeout=30";

        public static int Exec(SqlConnection c, string sql)
        {
            using (var cmd = new SqlCommand(sql, c)) return cmd.ExecuteNonQuery();
        }

        public static object Scalar(SqlConnection c, string sql)
        {
            using (var cmd = new SqlCommand(sql, c)) return cmd.ExecuteScalar();
        }
    }
}
