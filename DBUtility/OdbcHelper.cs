using System.Data;
using System.Data.Odbc;

namespace DBUtility
{
    /// <summary>ODBC access to the DMS of MiteFen, on connectionString.</summary>
    public static class OdbcHelper
    {
        public static string connectionString = string.Empty;

        private static OdbcConnection sharedConn;

        /// <summary>Opens a connection on connectionString (throws when it cannot).</summary>
        public static void OpenConnect()
        {
            sharedConn = new OdbcConnection(connectionString);
            sharedConn.Open();
        }

        public static void CloseConnect()
        {
            if (sharedConn != null)
            {
                sharedConn.Close();
                sharedConn = null;
            }
        }

        /// <summary>Runs the query on its own connection; Times is the command timeout in seconds (0: none).</summary>
        public static DataSet Query(string SQLString, int Times)
        {
            using (OdbcConnection connection = new OdbcConnection(connectionString))
            {
                DataSet ds = new DataSet();
                connection.Open();
                OdbcDataAdapter adapter = new OdbcDataAdapter(SQLString, connection);
                adapter.SelectCommand.CommandTimeout = Times;
                adapter.Fill(ds, "ds");
                return ds;
            }
        }
    }
}
