// Stand-in for SQL-DMO (SQL Server management objects over COM): SQLServer.Connect logs in to
// the named server with SqlClient, and Backup.SQLBackup asks that server for
// BACKUP DATABASE ... TO DISK for the database and file(s) set on it; the server writes the
// file. Only the members the program uses are here.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace SQLDMO
{
    public enum SQLDMO_BACKUP_TYPE
    {
        SQLDMOBackup_Database = 0,
    }

    public interface SQLServer
    {
        void Connect(object ServerName, object Login, object Password);
        void DisConnect();
    }

    public class SQLServerClass : SQLServer
    {
        internal SqlConnection Connection;

        public void Connect(object ServerName, object Login, object Password)
        {
            var builder = new SqlConnectionStringBuilder
            {
                DataSource = Convert.ToString(ServerName),
                UserID = Convert.ToString(Login),
                Password = Convert.ToString(Password),
            };
            var connection = new SqlConnection(builder.ConnectionString);
            connection.Open();
            DisConnect();
            Connection = connection;
        }

        public void DisConnect()
        {
            if (Connection == null) return;
            Connection.Dispose();
            Connection = null;
        }
    }

    public interface Backup
    {
        SQLDMO_BACKUP_TYPE Action { get; set; }
        string Database { get; set; }
        string Files { get; set; }
        bool Initialize { get; set; }
        void SQLBackup(SQLServer ServerObject);
    }

    public class BackupClass : Backup
    {
        public SQLDMO_BACKUP_TYPE Action { get; set; }
        public string Database { get; set; }

        /// <summary>One or more files, each in square brackets, separated by commas.</summary>
        public string Files { get; set; }

        /// <summary>True overwrites the backup sets in the files instead of appending.</summary>
        public bool Initialize { get; set; }

        public void SQLBackup(SQLServer ServerObject)
        {
            var server = ServerObject as SQLServerClass;
            if (server == null || server.Connection == null) throw new InvalidOperationException("[SQL-DMO]The server object is not connected.");
            List<string> files = SplitFiles(Files);
            if (files.Count == 0) throw new InvalidOperationException("[SQL-DMO]No backup file is named.");
            using (SqlCommand cmd = server.Connection.CreateCommand())
            {
                var disks = new List<string>();
                for (int i = 0; i < files.Count; i++)
                {
                    disks.Add("DISK = @f" + i);
                    cmd.Parameters.AddWithValue("@f" + i, files[i]);
                }
                cmd.CommandText = "BACKUP DATABASE [" + (Database ?? "").Replace("]", "]]") + "] TO " + string.Join(", ", disks) + (Initialize ? " WITH INIT" : " WITH NOINIT");
                cmd.CommandTimeout = 0;
                cmd.ExecuteNonQuery();
            }
        }

        static List<string> SplitFiles(string files)
        {
            var list = new List<string>();
            string s = (files ?? "").Trim();
            if (!s.StartsWith("["))
            {
                if (s.Length > 0) list.Add(s);
                return list;
            }
            int at = 0;
            while ((at = s.IndexOf('[', at)) >= 0)
            {
                int end = s.IndexOf(']', at + 1);
                if (end < 0) end = s.Length;
                string f = s.Substring(at + 1, end - at - 1).Trim();
                if (f.Length > 0) list.Add(f);
                at = end;
            }
            return list;
        }
    }
}
