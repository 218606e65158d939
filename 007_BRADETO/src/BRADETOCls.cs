/*
 * Copies reference data from a DMS database into tables of a local database and reads vehicle and
 * work-order records back out of the DMS. IsConnection_DMS stores the local connection string and
 * database name in static fields. It then builds the DMS connection string from settings rows held
 * locally, testing it or prompting for registration through frmRegisterDMS. Each Add method first
 * repeats that check using the stored statics, reads rows from the DMS through
 * PublicClass.DMSConnectString, and sends SQL text built by string concatenation to the local
 * database. The Get methods that take parameters also run the check and return a DataTable, or
 * null on failure. Because every field is static, a first call to IsConnection_DMS with real
 * values must come before any Add or filtered Get method.
 */
using Microsoft.Win32;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Windows.Forms;
using System.Net.Sockets;

namespace BRADETO
{
    /// <summary>
    /// Every member is static, so all callers share one set of connection fields, one SQL builder
    /// and one batch list.
    /// </summary>
    public class BRADETOCls
    {
        /// <summary>
        /// Shared builder for whole statements; every method replaces it with a new StringBuilder
        /// before appending, so text never carries over from an earlier statement.
        /// </summary>
        private static StringBuilder strSql = null;
        //插入语句
        private static StringBuilder strSql1 = null;
        //插入语句
        private static StringBuilder strSql2 = null;
        /// <summary>
        /// Batch of insert or update statements that an Add method hands to ExecuteSqlTran; each
        /// Add method that uses it replaces it with a new list first, so earlier batches are not
        /// re-run.
        /// </summary>
        private static List<string> SQLStringList = new List<string>();

        /// <summary>
        /// Connection string of the local database that receives the copied rows; set only by
        /// IsConnection_DMS.
        /// </summary>
        public static string strConn = string.Empty;
        /// <summary>
        /// Database name put in front of ".dbo." in every local table reference, e.g. a value of X
        /// makes the query target X.dbo.tb_ywcs.
        /// </summary>
        public static string str_SvwName = string.Empty;

        /// <summary>
        /// 是否连接DMS数据库
        /// </summary>
        /// <param name="conn"></param>
        /// <param name="svwname"></param>
        /// <returns></returns>
        public static bool IsConnection_DMS(string conn, string svwname)
        {
            // The statics must be set before GetConnectString_DMS runs, because that method reads
            // both of them to find the settings rows.
            strConn = conn;
            str_SvwName = svwname;

            // An empty result is treated as "not registered", and the user is sent straight to the
            // registration dialog without a connection test.
            string DMS_Connect_Str = GetConnectString_DMS();
            frmRegisterDMS dlg_1;
            if (string.IsNullOrEmpty(DMS_Connect_Str))
            {
                MessageBox.Show("请注册DMS数据库！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                // This path uses the parameterless dialog, unlike the two failure paths below,
                // which pass in the current connection and database name.
                dlg_1 = new frmRegisterDMS();
                dlg_1.ShowDialog();
                dlg_1.Dispose();
                // On success this branch returns true without reading the connection string again,
                // so PublicClass.DMSConnectString keeps whatever value it already held.
                if (dlg_1.isSuccess == false)
                {
                    MessageBox.Show("注册DMS失败,会员系统无法和DMS对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return false;
                }
            }
            else
            {
                try
                {
                    // A trivial query serves as the connection test: a null scalar counts as a bad
                    // connection, and an exception is handled by the catch below in the same way.
                    if (DBUtility.DbHelperSQL.GetSingle("SELECT GETDATE()", DMS_Connect_Str) == null)
                    {
                        MessageBox.Show("注册DMS失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        dlg_1 = new frmRegisterDMS(strConn, str_SvwName);
                        dlg_1.ShowDialog();
                        dlg_1.Dispose();
                        if (dlg_1.isSuccess == false)
                        {
                            MessageBox.Show("注册DMS失败,会员系统无法和DMS对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            return false;
                        }
                    }
                    // The string is read again because the dialog may have changed the stored
                    // settings, and the shared DMS connection string is only published after the
                    // test or a successful re-registration.
                    PublicClass.DMSConnectString = GetConnectString_DMS();
                }
                catch (Exception ex)
                {
                    // Same recovery as the null-result path, but the exception text is also
                    // written to the error log first.
                    MessageBox.Show("注册DMS失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    DBUtility.PubConstant.WriteErrorTextNew("注册DMS失败,请确认数据库信息是否正确", ex.ToString());
                    dlg_1 = new frmRegisterDMS(strConn, str_SvwName);
                    dlg_1.ShowDialog();
                    dlg_1.Dispose();
                    if (dlg_1.isSuccess == false)
                    {
                        MessageBox.Show("注册DMS失败,会员系统无法和DMS对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return false;
                    }
                    PublicClass.DMSConnectString = GetConnectString_DMS();
                }
            }
            // Reaching here means either the test query returned a value or a registration dialog
            // reported success.
            return true;
        }

        /// <summary>
        /// 获取DMS登录字符串
        /// </summary>
        /// <returns></returns>
        public static string GetConnectString_DMS()
        {
            // Four local settings rows, looked up by their fcsmc name, become the user ID,
            // password, data source and initial catalog of this builder.
            SqlConnectionStringBuilder connectStringBuilder = new SqlConnectionStringBuilder();
            // Only the first matching row is used, and its fcsvalue is trimmed; duplicate rows
            // with the same name are ignored.
            string sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='SRT用户名'";
            DataSet ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count != 0)
            {
                connectStringBuilder.UserID = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            else
            {
                // A missing setting is created with an empty value, so later reads find the row;
                // in this call the builder property gets an empty string.
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','SRT用户名','','SRT系统的用户名')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                connectStringBuilder.UserID = "";
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='SRT密码'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count != 0)
            {
                connectStringBuilder.Password = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            else
            {
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','SRT密码','','SRT系统的密码')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                connectStringBuilder.Password = "";
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='SRT服务器地址'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count != 0)
            {
                connectStringBuilder.DataSource = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            else
            {
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','SRT服务器地址','','SRT系统的服务器地址')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                connectStringBuilder.DataSource = "";
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='SRT数据库名称'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count != 0)
            {
                connectStringBuilder.InitialCatalog = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            else
            {
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','SRT数据库名称','','SRT系统的数据库名称')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                connectStringBuilder.InitialCatalog = "";
            }
            // With all four rows present, e.g. values u, p, srv and db, the result is one SQL
            // Server connection string carrying those four keys.
            return connectStringBuilder.ConnectionString;
        }

        /// <summary>
        /// 获取GetPp表数据
        /// </summary>
        /// <returns></returns>
        public static DataTable GetPp()
        {
            try
            {
                string strsql = string.Empty;
                // Only brands with a non-empty description are read from the DMS; any exception
                // yields null, which callers treat as failure.
                strsql = "select Ccp,Ccpsm from svcc02 where Ccpsm<>''";
                return DBUtility.DbHelperSQL.Query(strsql, PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入品牌表数据
        /// </summary>
        /// <returns></returns>
        public static bool AddPp()
        {
            // Relies on strConn and str_SvwName already set by an earlier IsConnection_DMS call,
            // since it passes the stored values back in.
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable GetTable = GetPp();
            if (GetTable == null)
            {
                return false;
            }
            // Every string or object column value is replaced by its StringHelper.ChkSQL result
            // before being spliced into SQL text below.
            foreach (DataRow row in GetTable.Rows)
            {
                for (int k = 0; k < row.ItemArray.Length; k++)
                {
                    if (GetTable.Columns[k].DataType == typeof(string) || GetTable.Columns[k].DataType == typeof(object))
                    {
                        row[k] = StringHelper.ChkSQL(row[k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                //插入品牌表
                string fpp = string.Empty;
                string fppsm = string.Empty;
                for (int i = 0; i < GetTable.Rows.Count; i++)
                {
                    // A DataRow indexer returns DBNull rather than null for an empty field, and
                    // DBNull.ToString() gives an empty string, so both cases end up as "".
                    fpp = GetTable.Rows[i]["Ccp"] == null ? "" : GetTable.Rows[i]["Ccp"].ToString();
                    fppsm = GetTable.Rows[i]["Ccpsm"] == null ? "" : GetTable.Rows[i]["Ccpsm"].ToString();

                    // The brand key written locally is the DMS description Ccpsm, not the code
                    // Ccp; rows with an empty description are skipped.
                    if (!string.IsNullOrEmpty(fppsm))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_carpp with(nolock) where fpp='" + fppsm + "'");

                        // Exists takes no connection argument here, so the helper's static
                        // connection string is pointed at the local database before each check.
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + fppsm + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_carpp(");
                            // Column and value lists are built with trailing commas that Remove
                            // strips, e.g. "fpp," becomes "fpp" and "'A'," becomes "'A'".
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            // The same brand appearing twice in the DMS rows would yield an
                            // identical statement; the Contains check queues it only once.
                            if (!SQLStringList.Contains(strSql.ToString()))
                                SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // All queued inserts run in one call to ExecuteSqlTran, and a return of -1 is
                // reported as failure.
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入品牌数据  --AddPp", ex.ToString());
                return false;
            }
        }

        #region ==========[获取车型大类数据]==========

        /// <summary>
        /// 获取车型大类数据
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCx()
        {
            try
            {
                strSql = new StringBuilder();
                // DISTINCT over the pair of code and description removes only rows where both
                // values repeat.
                strSql.Append("select distinct a.ccp,a.ccpsm from svcc02 a where a.Ccpsm<>''\r\n");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车型大类表数据
        /// </summary>
        /// <returns></returns>
        public static bool AddCx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable GetTable = GetCx();
            if (GetTable == null)
            {
                return false;
            }
            foreach (DataRow row in GetTable.Rows)
            {
                for (int k = 0; k < row.ItemArray.Length; k++)
                {
                    if (GetTable.Columns[k].DataType == typeof(string) || GetTable.Columns[k].DataType == typeof(object))
                    {
                        row[k] = StringHelper.ChkSQL(row[k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                //插入车型大类表
                string fpp = string.Empty;
                string fppsm = string.Empty;
                for (int i = 0; i < GetTable.Rows.Count; i++)
                {
                    fpp = GetTable.Rows[i]["Ccp"] == null ? "" : GetTable.Rows[i]["Ccp"].ToString();
                    fppsm = GetTable.Rows[i]["Ccpsm"] == null ? "" : GetTable.Rows[i]["Ccpsm"].ToString();

                    // Rows are filtered on the code Ccp, but the category lookup and the insert
                    // both use the description Ccpsm.
                    if (!string.IsNullOrEmpty(fpp))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_crmcxdl with(nolock) where fcxdl='" + fppsm + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + fppsm + "',");
                            // The description is written into both fpp and fcxdl, so a category
                            // row also names its brand by the same text.
                            strSql1.Append("fcxdl,");
                            strSql2.Append("'" + fppsm + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_crmcxdl(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            // Unlike AddPp and AddWxlx, statements are queued here without a
                            // duplicate check.
                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入车型大类数据  --AddCx", ex.ToString());
                return false;
            }
        }

        #endregion

        #region ==========[获取车型序列数据]==========

        /// <summary>
        /// 获取车型序列数据
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCllx()
        {
            try
            {
                strSql = new StringBuilder();
                strSql.Append("SELECT svcc04.ccxdm,svcc04.ccxmc,svcc04.ccp \r\n");
                strSql.Append("FROM svcc04 \t \r\n");
                strSql.Append("left join svcc02 on svcc04.ccp = svcc02.ccp and svcc04.cgsh = svcc02.cgsh \r\n");
                // Only series whose ltybs equals '0' are read; the join to svcc02 uses both brand
                // code and cgsh.
                strSql.Append("WHERE  svcc04.ltybs like '0' \r\n");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车型序列表数据
        /// </summary>
        /// <returns></returns>
        public static bool AddCllx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable GetTable = GetCllx();
            if (GetTable == null)
            {
                return false;
            }
            foreach (DataRow row in GetTable.Rows)
            {
                for (int k = 0; k < row.ItemArray.Length; k++)
                {
                    if (GetTable.Columns[k].DataType == typeof(string) || GetTable.Columns[k].DataType == typeof(object))
                    {
                        row[k] = StringHelper.ChkSQL(row[k].ToString());
                    }
                }
            }
            try
            {
                // This method runs each statement immediately on a connection and transaction
                // opened by the helper instead of a batch list, and the finally block ends both on
                // every exit path.
                DBUtility.DbHelperSQL.OpenConnect();
                DBUtility.DbHelperSQL.subBeginTransaction();

                SQLStringList = new List<string>();
                //插入车系表
                string fpp = string.Empty;
                string fllx = string.Empty;
                string fxmc = string.Empty;
                for (int i = 0; i < GetTable.Rows.Count; i++)
                {
                    // Here the brand key is the code Ccp, unlike AddPp and AddCx, which use the
                    // description.
                    fpp = GetTable.Rows[i]["Ccp"] == null ? "" : GetTable.Rows[i]["Ccp"].ToString();
                    fllx = GetTable.Rows[i]["Ccxdm"] == null ? "" : GetTable.Rows[i]["Ccxdm"].ToString();
                    fxmc = GetTable.Rows[i]["Ccxmc"] == null ? "" : GetTable.Rows[i]["Ccxmc"].ToString();
                    if (!string.IsNullOrEmpty(fpp))
                    {
                        //品牌
                        strSql = new StringBuilder();
                        // The checks in this loop use the two-argument Exists overload, matching
                        // the helper's opened connection and transaction.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_carpp with(nolock) where fpp='" + fpp + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString(), 1))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + fpp + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_carpp(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            // An early return false here still runs the finally block, so the
                            // transaction and connection are ended either way.
                            if (DBUtility.DbHelperSQL.ExcuteSQL(strSql.ToString()) == -1)
                            {
                                return false;
                            }
                        }
                    }
                    //插入车型大类数据
                    if (!string.IsNullOrEmpty(fpp))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_crmcxdl with(nolock) where fcxdl='" + fpp + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString(), 1))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + fpp + "',");
                            strSql1.Append("fcxdl,");
                            strSql2.Append("'" + fpp + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_crmcxdl(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            if (DBUtility.DbHelperSQL.ExcuteSQL(strSql.ToString()) == -1)
                            {
                                return false;
                            }
                        }
                    }
                    //插入车型序列数据
                    if (!string.IsNullOrEmpty(fllx))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_cllx with(nolock) where fcllx='" + fllx + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString(), 1))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fcs,");
                            // The brand code fills both fcs and fcrmcxdl, mirroring the category
                            // row created above with fpp equal to fcxdl.
                            strSql2.Append("'" + fpp + "',");
                            strSql1.Append("fcrmcxdl,");
                            strSql2.Append("'" + fpp + "',");
                            strSql1.Append("fcllx,");
                            strSql2.Append("'" + fllx + "',");
                            strSql1.Append("fcxmc,");
                            strSql2.Append("'" + fxmc + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_cllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            if (DBUtility.DbHelperSQL.ExcuteSQL(strSql.ToString()) == -1)
                            {
                                return false;
                            }
                        }
                        else
                        {
                            strSql = new StringBuilder();
                            // The update rewrites brand, category and name, keyed by the series
                            // code fcllx.
                            strSql.Append("update " + str_SvwName + ".dbo.tb_cllx set ");
                            strSql.Append("fcs='" + fpp + "',");
                            strSql.Append("fcrmcxdl='" + fpp + "',");
                            strSql.Append("fcxmc='" + fxmc + "'");
                            strSql.Append(" where fcllx='" + fllx + "'");
                            if (DBUtility.DbHelperSQL.ExcuteSQL(strSql.ToString()) == -1)
                            {
                                return false;
                            }
                        }
                    }
                }
                // True means every row was processed without an ExcuteSQL result of -1 or an
                // exception.
                return true;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入车辆类型表数据   --AddCllx", ex.ToString());
                return false;
            }
            finally
            {
                DBUtility.DbHelperSQL.subEndTransaction();
                DBUtility.DbHelperSQL.CloseConnect();
            }
        }

        #endregion

        #region ==========[获取维修类型数据]==========

        /// <summary>
        /// 获取维修类型数据
        /// </summary>
        /// <returns></returns>
        public static DataTable GetWxlx()
        {
            try
            {
                strSql = new StringBuilder();
                // Every repair-type row is read, with no filter on status.
                strSql.Append("select cwtslb,clbsm from svcc90");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入维修类型表数据
        /// </summary>
        /// <returns></returns>
        public static bool AddWxlx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable GetTable = GetWxlx();
            if (GetTable == null)
            {
                return false;
            }
            foreach (DataRow row in GetTable.Rows)
            {
                for (int k = 0; k < row.ItemArray.Length; k++)
                {
                    if (GetTable.Columns[k].DataType == typeof(string) || GetTable.Columns[k].DataType == typeof(object))
                    {
                        row[k] = StringHelper.ChkSQL(row[k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                //插入维修类型表
                string fpp = string.Empty;
                string fmc = string.Empty;
                for (int i = 0; i < GetTable.Rows.Count; i++)
                {
                    // Only the description Clbsm is carried over; it becomes the local repair-type
                    // key fxllx.
                    fmc = GetTable.Rows[i]["Clbsm"] == null ? "" : GetTable.Rows[i]["Clbsm"].ToString();
                    
                    if (!string.IsNullOrEmpty(fmc))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_xllx with(nolock) where fxllx='" + fmc + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fxllx,");
                            strSql2.Append("'" + fmc + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_xllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            // Rows with the same description produce identical inserts, and the
                            // Contains check queues only one.
                            if (!SQLStringList.Contains(strSql.ToString()))
                                SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入维修类型数据  --AddWxlx", ex.ToString());
                return false;
            }
        }

        #endregion

        /// <summary>
        /// 获取职工信息数据
        /// </summary>
        /// <returns></returns>
        public static DataTable GetZgxx()
        {
            try
            {
                strSql = new StringBuilder();
                // Only operators whose ltybs is 0 are read.
                strSql.Append("select a.Cczydm,a.Cczymc from SYSC01 a where a.ltybs=0");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch (Exception ex)
            {
                // The failed SQL text is included in the log entry along with the exception.
                DBUtility.PubConstant.WriteErrorTextNew("获取职工信息数据失败  --GetZgxx sql:" + strSql.ToString(), ex.ToString());
                return null;
            }
        }

        /// <summary>
        /// 插入职工信息表数据
        /// </summary>
        /// <returns></returns>
        public static bool AddZgxx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            try
            {
                // The DMS read and value cleaning sit inside the try here, so an exception from
                // them is logged and returns false.
                DataTable GetTable = GetZgxx();
                if (GetTable == null)
                {
                    return false;
                }
                foreach (DataRow row in GetTable.Rows)
                {
                    for (int k = 0; k < row.ItemArray.Length; k++)
                    {
                        if (GetTable.Columns[k].DataType == typeof(string) || GetTable.Columns[k].DataType == typeof(object))
                        {
                            row[k] = StringHelper.ChkSQL(row[k].ToString());
                        }
                    }
                }
                SQLStringList = new List<string>();
                //插入职工型号表
                string fczydm = string.Empty;
                string fczymc = string.Empty;
                for (int i = 0; i < GetTable.Rows.Count; i++)
                {
                    fczydm = GetTable.Rows[i]["Cczydm"] == null ? "" : GetTable.Rows[i]["Cczydm"].ToString();
                    fczymc = GetTable.Rows[i]["Cczymc"] == null ? "" : GetTable.Rows[i]["Cczymc"].ToString();
                    // Staff are keyed by operator code; rows without a code are skipped.
                    if (!string.IsNullOrEmpty(fczydm))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_zgxx with(nolock) where fzgdm='" + fczydm + "'");

                        DBUtility.DbHelperSQL.connectionString = strConn;
                        // A new code is inserted with its name, and an existing code has only its
                        // name refreshed, so the local table follows name changes in the DMS.
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fzgdm,");
                            strSql2.Append("'" + fczydm + "',");
                            strSql1.Append("fxm,");
                            strSql2.Append("'" + fczymc + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_zgxx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");


                            SQLStringList.Add(strSql.ToString());
                        }
                        else
                        {
                            strSql = new StringBuilder();
                            strSql.Append("update " + str_SvwName + ".dbo.tb_zgxx set ");
                            strSql.Append("fxm='" + fczymc + "'");
                            strSql.Append("where fzgdm='" + fczydm + "'");


                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // Inserts and updates for all staff run together in one ExecuteSqlTran call; -1 is
                // reported as failure.
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("获取职工信息数据  --AddZgxx", ex.ToString());
                return false;
            }
        }

        #region ========[获得单台车资料][GetCl]=========

        /// <summary>
        /// 获得单台车资料
        /// </summary>
        /// <returns></returns>
        public static DataTable GetCl(string strPzh, string strDph, string strKhmc)
        {
            // A failed DMS check and a failed query both return null, so a caller cannot tell the
            // two apart.
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                strSql.Append("select a.cyb as fyb,'' as fkhh,a.cdph as fdph, \r\n");
                // When the plate cpzh has three characters or fewer, the plate is taken as seven
                // characters from position 11 of cdph, e.g. the last seven characters of a
                // 17-character value.
                strSql.Append("case when len(a.cpzh)<=3 then substring(a.cdph,11,7) else a.cpzh end as fpzh, \r\n");
                strSql.Append("a.cfdjh as ffdjh,a.dgcrq as flzrq,a.dlzrq as fgcrq,b.ckhlbsm as fclxz,a.dbxjzrq as fbxdqsj,a.ccxdm as fcllx, \r\n");
                // A customer code consisting only of "*" is returned as an empty fsfzh; any other
                // code is returned trimmed.
                strSql.Append("a.ckhmc as fkhmc,a.cdh as flxdh,a.cyddh AS fmobile,case when RTRIM(LTRIM(a.ckhdm))= '*' then '' else rtrim(ltrim(a.ckhdm)) end as fsfzh, \r\n");
                // The series' brand code fills both fcrmcxdl and fpp, the same pairing AddCllx
                // stores locally.
                strSql.Append("a.ckhdz as flxdz,a.clxr as flxr,c.ccp as fcrmcxdl,c.ccp as fpp,a.djdrq as fjlrq,'' as fclyt,'' as femail, \r\n");
                strSql.Append("c.ccxmc as fcxmc,'' as CONTACTOR_PROVINCE,'' as CONTACTOR_CITY,'' as CONTACTOR_DISTRICT \r\n");
                strSql.Append("from crmc04 a \r\n");
                strSql.Append("left join crmc03 b on a.ckhlb=b.ckhlb \r\n");
                strSql.Append("left join svcc04 c ON a.ccxdm=c.ccxdm \r\n");
                strSql.Append("where a.ltybs=0 \r\n");
                // Each non-empty filter adds a contains-style LIKE with single quotes doubled,
                // e.g. O'Neil becomes O''Neil; with all three filters empty, every active vehicle
                // is returned.
                if (!string.IsNullOrEmpty(strPzh))
                {
                    strSql.Append("and a.cpzh like '%" + strPzh.Replace("'", "''") + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strDph))
                {
                    strSql.Append("and a.cdph like '%" + strDph.Replace("'", "''") + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strKhmc))
                {
                    strSql.Append("and a.ckhmc like '%" + strKhmc.Replace("'", "''") + "%' \r\n");
                }
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Exact match on cdph, returning at most one row; a null argument becomes an empty string,
        /// so no row is matched.
        /// </summary>
        public static DataTable GetCl(string strDph)
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                strSql.Append("select top 1 a.cyb as fyb,'' as fkhh,a.cdph as fdph, \r\n");
                strSql.Append("case when len(a.cpzh)<=3 then substring(a.cdph,11,7) else a.cpzh end as fpzh, \r\n");
                strSql.Append("a.cfdjh as ffdjh,a.dgcrq as flzrq,a.dlzrq as fgcrq,b.ckhlbsm as fclxz,a.dbxjzrq as fbxdqsj,a.ccxdm as fcllx, \r\n");
                strSql.Append("a.ckhmc as fkhmc,a.cdh as flxdh,a.cyddh AS fmobile,case when RTRIM(LTRIM(a.ckhdm))= '*' then '' else rtrim(ltrim(a.ckhdm)) end as fsfzh, \r\n");
                strSql.Append("a.ckhdz as flxdz,a.clxr as flxr,c.ccp as fcrmcxdl,c.ccp as fpp,a.djdrq as fjlrq,'' as fclyt,'' as femail, \r\n");
                strSql.Append("c.ccxmc as fcxmc,'' as CONTACTOR_PROVINCE,'' as CONTACTOR_CITY,'' as CONTACTOR_DISTRICT \r\n");
                strSql.Append("from crmc04 a \r\n");
                strSql.Append("left join crmc03 b on a.ckhlb=b.ckhlb \r\n");
                strSql.Append("left join svcc04 c ON a.ccxdm=c.ccxdm \r\n");
                strSql.Append("where a.ltybs=0 \r\n");
                // Single quotes are doubled before the value is placed between quotes.
                strSql.Append("and a.cdph = '" + (strDph ?? "").Replace("'", "''") + "' \r\n");
                
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        #endregion

        #region ========[获得单台车维修详细数据资料][GetWts]=========

        /// <summary>
        /// 获得单台车 工单
        /// </summary>
        /// <param name="strDph"></param>
        /// <param name="strXlrqBeg"></param>
        /// <param name="strXlrqEnd"></param>
        /// <param name="strWtsh"></param>
        /// <param name="strSxr"></param>
        /// <param name="strIsWjs"></param>
        /// <returns></returns>
        public static DataTable GetWts(string strDph, string strXlrqBeg, string strXlrqEnd, string strWtsh, string strSxr, string strIsWjs)
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                // fxse is always 0.00, and fzje is the sum of nysgsf and nysclf.
                strSql.Append("select a.cpzh as fpzh,a.cwtsbh as fwtsh,a.cdph as fdph,a.clxr as fsxr,b.clbsm as fxllx,a.nysclf as fwxflje,\r\n");
                strSql.Append("a.nysgsf as fgsf,0.00 as fxse,a.nysgsf+a.nysclf as fzje,a.djsrq as fjsrq,a.dsxrq as fxlrq,a.cfwgwxm as fywjd, \r\n");
                // A cwxzt of 0 is shown as in repair, and every other value as settled.
                strSql.Append("case when a.cwxzt=0 then '在修' else '结算' end as fwtszt \r\n");
                strSql.Append("from v_svc300_01_all a \r\n");
                // The repair type is found by matching the first character of the work-order
                // number to svcc90.cwtslb.
                strSql.Append("left join svcc90 b on substring(a.cwtsbh,1,1)=b.cwtslb \r\n");
                strSql.Append("where 1=1 \r\n");
                // The vehicle number is always applied as an exact match, with null treated as an
                // empty string.
                strSql.Append("and a.cdph='" + (strDph ?? "").Replace("'", "''") + "'");
                if (!string.IsNullOrEmpty(strXlrqBeg))
                {
                    // The two date filters form a half-open range, from strXlrqBeg inclusive to
                    // strXlrqEnd exclusive, compared as the strings passed in.
                    strSql.Append("and a.dsxrq>='" + strXlrqBeg.Replace("'", "''") + "' \r\n");
                }
                if (!string.IsNullOrEmpty(strXlrqEnd))
                {
                    strSql.Append("and a.dsxrq<'" + strXlrqEnd.Replace("'", "''") + "' \r\n");
                }
                if (!string.IsNullOrEmpty(strWtsh))
                {
                    strSql.Append("and a.cwtsbh like '%" + strWtsh.Replace("'", "''") + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strSxr))
                {
                    strSql.Append("and a.clxr like '%" + strSxr.Replace("'", "''") + "%' \r\n");
                }
                // Only the exact value "T" keeps in-repair orders; any other value, null included,
                // limits results to orders with cwxzt not equal to 0.
                if (strIsWjs != "T")
                {
                    strSql.Append("and a.cwxzt !=0 \r\n");
                }


                // Any exception, including a failed DMS query, yields null instead of a table.
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        #endregion
    }
}
