using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace DBUtility
{
    /// <summary>
    /// SQL Server access for every part. Without a connection-string argument the static
    /// connectionString is used. OpenConnect/subBeginTransaction hold one shared connection and
    /// transaction, used by ExcuteSQL and Exists(sql, times) until subEndTransaction/CloseConnect.
    /// </summary>
    public static class DbHelperSQL
    {
        public static string connectionString = string.Empty;

        private static SqlConnection sharedConn;
        private static SqlTransaction sharedTran;
        private static bool sharedTranFailed;

        public static DataSet Query(string SQLString)
        {
            return Query(SQLString, connectionString);
        }

        public static DataSet Query(string SQLString, string connString)
        {
            using (SqlConnection connection = new SqlConnection(connString))
            {
                DataSet ds = new DataSet();
                connection.Open();
                new SqlDataAdapter(SQLString, connection).Fill(ds, "ds");
                return ds;
            }
        }

        /// <summary>Runs the statement; false when it fails (004_MC tests it with Not).</summary>
        public static bool ExecuteSql(string SQLString)
        {
            try
            {
                ExecuteSql(SQLString, connectionString);
                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("ExecuteSql", ex.Message + "\r\n" + SQLString);
                return false;
            }
        }

        /// <summary>Runs the statement and returns the rows it affected.</summary>
        public static int ExecuteSql(string SQLString, string connString)
        {
            using (SqlConnection connection = new SqlConnection(connString))
            using (SqlCommand cmd = new SqlCommand(SQLString, connection))
            {
                connection.Open();
                return cmd.ExecuteNonQuery();
            }
        }

        public static object GetSingle(string SQLString)
        {
            return GetSingle(SQLString, connectionString);
        }

        /// <summary>First column of the first row; null when there is none or it is NULL.</summary>
        public static object GetSingle(string SQLString, string connString)
        {
            using (SqlConnection connection = new SqlConnection(connString))
            using (SqlCommand cmd = new SqlCommand(SQLString, connection))
            {
                connection.Open();
                return NullIfDb(cmd.ExecuteScalar());
            }
        }

        /// <summary>True when the query's first value (a count) is not zero.</summary>
        public static bool Exists(string strSql)
        {
            return IsNonZero(GetSingle(strSql));
        }

        /// <summary>Exists on the connection and transaction opened by OpenConnect/subBeginTransaction; Times is the command timeout in seconds.</summary>
        public static bool Exists(string strSql, int Times)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand(strSql, sharedConn, sharedTran))
                {
                    cmd.CommandTimeout = Times;
                    return IsNonZero(NullIfDb(cmd.ExecuteScalar()));
                }
            }
            catch
            {
                sharedTranFailed = true;
                throw;
            }
        }

        /// <summary>Runs the statements in one transaction: rows affected in all, or -1 after a rollback.</summary>
        public static int ExecuteSqlTran(List<string> SQLStringList, string connString)
        {
            return RunTran(SQLStringList, connString, "ExecuteSqlTran");
        }

        /// <summary>ExecuteSqlTran on connectionString; a failure is logged under title.</summary>
        public static int ExecuteSqlTran(string title, List<string> SQLStringList)
        {
            return RunTran(SQLStringList, connectionString, title);
        }

        private static int RunTran(List<string> SQLStringList, string connString, string title)
        {
            using (SqlConnection conn = new SqlConnection(connString))
            {
                conn.Open();
                SqlTransaction tx = conn.BeginTransaction();
                try
                {
                    int count = 0;
                    foreach (string strsql in SQLStringList)
                    {
                        if (strsql == null || strsql.Trim().Length == 0) continue;
                        using (SqlCommand cmd = new SqlCommand(strsql, conn, tx))
                        {
                            count += cmd.ExecuteNonQuery();
                        }
                    }
                    tx.Commit();
                    return count;
                }
                catch (Exception ex)
                {
                    tx.Rollback();
                    PubConstant.WriteErrorTextNew(title, ex.Message);
                    return -1;
                }
            }
        }

        public static void RunProcedure(string storedProcName, IDataParameter[] parameters, ref int rowsAffected)
        {
            using (SqlConnection connection = new SqlConnection(connectionString))
            using (SqlCommand cmd = new SqlCommand(storedProcName, connection))
            {
                cmd.CommandType = CommandType.StoredProcedure;
                foreach (IDataParameter parameter in parameters)
                {
                    cmd.Parameters.Add(parameter);
                }
                connection.Open();
                rowsAffected = cmd.ExecuteNonQuery();
                cmd.Parameters.Clear();
            }
        }

        public static void OpenConnect()
        {
            sharedConn = new SqlConnection(connectionString);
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

        public static void subBeginTransaction()
        {
            sharedTran = sharedConn.BeginTransaction();
            sharedTranFailed = false;
        }

        /// <summary>Commits the shared transaction, or rolls it back when a statement in it failed.</summary>
        public static void subEndTransaction()
        {
            if (sharedTran == null) return;
            if (sharedTranFailed) sharedTran.Rollback();
            else sharedTran.Commit();
            sharedTran = null;
        }

        /// <summary>Runs the statement on the shared connection and transaction; rows affected, or -1 when it fails.</summary>
        public static int ExcuteSQL(string SQLString)
        {
            try
            {
                using (SqlCommand cmd = new SqlCommand(SQLString, sharedConn, sharedTran))
                {
                    return cmd.ExecuteNonQuery();
                }
            }
            catch (Exception ex)
            {
                sharedTranFailed = true;
                PubConstant.WriteErrorTextNew("ExcuteSQL", ex.Message + "\r\n" + SQLString);
                return -1;
            }
        }

        private static object NullIfDb(object obj)
        {
            return (obj == null || obj == DBNull.Value) ? null : obj;
        }

        private static bool IsNonZero(object obj)
        {
            return obj != null && Convert.ToInt64(obj) != 0;
        }
    }
}
