/*
 * Copies reference data from a DB2 database, reached over ODBC, into tables of a SQL Server
 * database named by str_SvwName. It also reads vehicle, repair order, labour and part records from
 * DB2 and returns them to callers. The DB2 connection string is built from two settings rows in
 * the local tb_ywcs table. IsConnection_DB2 stores the local connection and database name in
 * static fields, assigns OdbcHelper.connectionString and tests the link, so it must run before any
 * Get method that queries DB2 through OdbcHelper. Each Add method calls it, fetches a DataTable,
 * passes text columns through StringHelper.ChkSQL, then checks each row's key against the local
 * table and queues an insert or update into SQLStringList, running the whole list in one
 * DbHelperSQL.ExecuteSqlTran call.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Windows.Forms;
using System.Data;
using System.Data.Odbc;
using System.Security.Cryptography;
using System.IO;
using System.Drawing.Drawing2D;
using DBUtility;


namespace MiteFen
{
    /// <summary>
    /// All members are static, so the process has one shared pair of connection settings, and every
    /// sync method reads strConn and str_SvwName as last assigned by IsConnection_DB2.
    /// </summary>
    public class MiteFen
    {
        /// <summary>
        /// Scratch builder shared by every method; each method assigns a new instance before
        /// appending, so no text carries between calls, though GetZgxx's catch reads it to log the
        /// query it built.
        /// </summary>
        private static StringBuilder strSql;
        /// <summary>
        /// strSql1 collects column names, each followed by a comma, and strSql2 collects quoted
        /// values in the same order; the insert builders strip the final comma of each with
        /// Remove(Length - 1).
        /// </summary>
        private static StringBuilder strSql1;
        private static StringBuilder strSql2;
        /// <summary>
        /// Each Add method replaces this with a new list at its start, so it only ever holds the
        /// statements for one transaction.
        /// </summary>
        private static List<string> SQLStringList = new List<string>();
        /// <summary>
        /// Passed to DbHelperSQL.Query and assigned to DbHelperSQL.connectionString for the local
        /// tables read and written here, while str_SvwName is prefixed as "&lt;name&gt;.dbo." to
        /// every local table name.
        /// </summary>
        public static string strConn = string.Empty; //DMS数据库字符串
        public static string str_SvwName = string.Empty; //DMS数据库

        #region DMS数据库中的相关方法

        /// <summary>
        /// 验证DMS数据库连接是否正常
        /// </summary>
        /// <param name="conn"></param>
        /// <param name="svwname"></param>
        /// <returns></returns>
        public static bool IsConnection_DB2(string conn, string svwname)
        {
            // The arguments must be stored first because GetConnectString_DMS reads these static
            // fields, not parameters.
            strConn = conn;
            str_SvwName = svwname;
            // The string is empty only when the settings lookup threw, since missing settings rows
            // fall back to defaults and still give a non-empty string.
            string strDmsDb = MiteFen.GetConnectString_DMS();
            if (string.IsNullOrEmpty(strDmsDb))
            {
                System.Windows.Forms.MessageBox.Show("请注册DMS数据库！", "系统提示", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);

                // The frmRegisterDB2 dialog gets the local connection and database name; whatever
                // its isSuccess result, this path returns false, so the caller's current operation
                // stops and any new registration is only picked up on a later call.
                frmRegisterDB2 frmremote = new frmRegisterDB2(strConn, str_SvwName);
                frmremote.ShowDialog();
                frmremote.Dispose();
                if (!frmremote.isSuccess)
                {
                    System.Windows.Forms.MessageBox.Show("注册DMS失败,会员系统无法和DMS对接! ", "系统提示", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                }
                return false;
            }
            try
            {
                // Assigned before the test, so it stays set even if opening fails; the Get methods
                // and QueryDms all read this value.
                OdbcHelper.connectionString = strDmsDb;
                // Opening and closing only proves the link works; no connection is kept open
                // afterwards.
                OdbcHelper.OpenConnect();
                OdbcHelper.CloseConnect();
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show("注册DMS失败,请确认数据库信息是否正确! ", "系统提示", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                PubConstant.WriteErrorTextNew("注册DMS失败,请确认数据库信息是否正确", ex.ToString());

                // When the dialog reports success, control falls through to return true without
                // testing the link again.
                frmRegisterDB2 frmremote = new frmRegisterDB2(strConn, str_SvwName);
                frmremote.ShowDialog();
                frmremote.Dispose();
                if (!frmremote.isSuccess)
                {
                    System.Windows.Forms.MessageBox.Show("注册DMS失败,会员系统无法和DMS对接! ", "系统提示", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information);
                    return false;
                }
            }

            return true;
        }

        public static string GetConnectString_DMS()
        {
            string strConnString = string.Empty;
            // Defaults used when a settings row is absent: host "." and database "infodms". A
            // missing row therefore still yields a connection string, and the gap only shows when
            // the open test fails.
            string strIpDb = ".";
            string strDmsDb = "infodms";

            try
            {
                DataSet ds;
                // tb_ywcs is read as key/value pairs, fcsmc as key and fcsvalue as value; only the
                // first matching row is used.
                string strSql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS服务器IP'";
                ds = DbHelperSQL.Query(strSql, strConn);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    strIpDb = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                }

                strSql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS数据库名'";
                ds = DbHelperSQL.Query(strSql, strConn);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    strDmsDb = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                }
                // Port 50000 and TCPIP are fixed, and only the database name and hostname vary;
                // with no settings rows the string carries Database=infodms and hostname=. .
                strConnString = "Driver={IBM DB2 ODBC DRIVER};Database="
                    + strDmsDb
                    + @";hostname="
                    + strIpDb.Trim()
                    + ";port=50000;protocol=TCPIP; uid=infodms; pwd=YOUR_PASSWORD";
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("获取DMS连接字符串错误", ex.ToString());
                // The empty result is what IsConnection_DB2 checks to decide the settings could
                // not be read.
                return "";
            }
            return strConnString;
        }
        #endregion

        #region 下载数据库相关数据 插入会员系统数据库

        /// <summary>
        /// 获取DMS数据库中品牌数据 --TM_BRAND
        /// </summary>
        public static DataTable GetPp()
        {
            try
            {
                // Relies on OdbcHelper.connectionString from an earlier IsConnection_DB2 call,
                // since this method does not test the link itself; any exception is swallowed and
                // shows up only as null.
                string strsql = "select BRAND_CODE,BRAND_NAME from TM_BRAND";

                return OdbcHelper.Query(strsql, 0).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        ///  插入会员系统 品牌数据
        /// </summary>
        public static bool AddPp()
        {
            // Repeats the connection check with the current static settings, which also assigns
            // OdbcHelper.connectionString for GetPp.
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return false;
            }

            DataTable dt = GetPp();
            if (dt == null)
            {
                return false;
            }
            //去掉脏字符
            foreach (DataRow dr in dt.Rows)
            {
                // Only String or Object columns go through ChkSQL, and the cleaned text is written
                // back into the table so the quoted SQL built below uses it; a DBNull in such a
                // column is replaced by ChkSQL's result for its empty ToString() text.
                for (int i = 0; i < dr.ItemArray.Length; i++)
                {
                    if ((dt.Columns[i].DataType == System.Type.GetType("System.String")) || (dt.Columns[i].DataType == System.Type.GetType("System.Object")))
                    {
                        dr[i] = StringHelper.ChkSQL(dr[i].ToString());
                    }
                }
            }


            //插入本地数据库
            try
            {
                SQLStringList = new List<string>();
                string strBrandCode = string.Empty;
                string strBrandName = string.Empty;

                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // Only the brand name is written locally; rows with an empty name are skipped.
                    strBrandCode = dt.Rows[i]["BRAND_CODE"] == DBNull.Value ? "" : dt.Rows[i]["BRAND_CODE"].ToString();
                    strBrandName = dt.Rows[i]["BRAND_NAME"] == DBNull.Value ? "" : dt.Rows[i]["BRAND_NAME"].ToString();
                    //判断品牌不为空
                    if (!string.IsNullOrEmpty(strBrandName))
                    {
                        strSql = new StringBuilder();
                        // The existence test queries the database, which does not yet see
                        // statements queued earlier in this run.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_carpp with(nolock) where fpp='" + strBrandName + "'");
                        // This assignment is what points both Exists and the later ExecuteSqlTran
                        // at the local database.
                        DbHelperSQL.connectionString = strConn;
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();

                            // Example: strSql1 "fpp," becomes "fpp" and strSql2 "'X'," becomes
                            // "'X'", giving insert into <db>.dbo.tb_carpp(fpp) values ('X').
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + strBrandName + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_carpp(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            // Two DMS rows with the same brand name both pass the Exists test
                            // because neither is inserted yet; comparing the statement text keeps
                            // only one insert.
                            if (!SQLStringList.Contains(strSql.ToString()))
                                SQLStringList.Add(strSql.ToString());
                        }
                    }

                }

                // All queued statements run as a single transaction; only -1 is treated as
                // failure, and any other result counts as success.
                if (DbHelperSQL.ExecuteSqlTran("插入品牌数据", SQLStringList) == -1)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Exceptions from the loop or the transaction are logged with the method name and
                // reported as false.
                PubConstant.WriteErrorTextNew("插入品牌数据  --AddPp", ex.ToString());
                return false;
            }
            return true;
        }

        /// <summary>
        /// 获取DMS数据库中车型大类数据
        /// </summary>
        public static DataTable GetCx()
        {
            try
            {
                strSql = new StringBuilder();
                // The left join keeps series whose brand code has no TM_BRAND match, giving them a
                // null BRAND_NAME.
                strSql.Append("select a.SERIES_CODE,a.SERIES_NAME,b.BRAND_NAME from TM_SERIES a \r\n");
                strSql.Append("left join TM_BRAND b on a.BRAND_CODE=b.BRAND_CODE \r\n");

                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车型大类表 tb_crmcxdl
        /// </summary>
        public static bool AddCx()
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return false;
            }

            DataTable dt = GetCx();
            if (dt == null)
            {
                return false;
            }
            //去掉脏字符
            foreach (DataRow dr in dt.Rows)
            {
                for (int i = 0; i < dr.ItemArray.Length; i++)
                {
                    if ((dt.Columns[i].DataType == System.Type.GetType("System.String")) || (dt.Columns[i].DataType == System.Type.GetType("System.Object")))
                    {
                        dr[i] = StringHelper.ChkSQL(dr[i].ToString());
                    }
                }
            }
            //插入本地数据库
            try
            {
                SQLStringList = new List<string>();
                string strBrandName = string.Empty;
                string strCxCode = string.Empty;
                string strCxName = string.Empty;

                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    strBrandName = dt.Rows[i]["BRAND_NAME"] == DBNull.Value ? "" : dt.Rows[i]["BRAND_NAME"].ToString();
                    strCxCode = dt.Rows[i]["SERIES_CODE"] == DBNull.Value ? "" : dt.Rows[i]["SERIES_CODE"].ToString();
                    strCxName = dt.Rows[i]["SERIES_NAME"] == DBNull.Value ? "" : dt.Rows[i]["SERIES_NAME"].ToString();
                    // Rows are filtered on series code, but existence is checked by series name in
                    // fcxdl, and the code itself is not stored locally.
                    if (!string.IsNullOrEmpty(strCxCode))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_crmcxdl with(nolock) where fcxdl='" + strCxName + "'");
                        DbHelperSQL.connectionString = strConn;
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();

                            // Brand name goes to fpp and series name to fcxdl; a series without a
                            // matching brand is stored with fpp ''.
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + strBrandName + "',");
                            strSql1.Append("fcxdl,");
                            strSql2.Append("'" + strCxName + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_crmcxdl(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }

                // Runs every queued insert at once; an empty table still reaches this call with an
                // empty list.
                if (DbHelperSQL.ExecuteSqlTran("插入车型大类数据", SQLStringList) == -1)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("插入车型大类数据  --AddCx", ex.ToString());
                return false;
            }
            return true;
        }


        /// <summary>
        /// 获取DMS数据库中车辆类型数据
        /// </summary>
        public static DataTable GetCllx()
        {
            try
            {
                strSql = new StringBuilder();
                // Brand and series names come through left joins, so a model whose series code has
                // no TM_SERIES match has a null SERIES_NAME and is dropped by the filter in
                // AddCllx.
                strSql.Append("select c.BRAND_NAME,b.SERIES_NAME,a.MODEL_CODE,a.MODEL_NAME from TM_MODEL a \r\n");
                strSql.Append("left join TM_SERIES b on a.SERIES_CODE=b.SERIES_CODE \r\n");
                strSql.Append("left join TM_BRAND c on a.BRAND_CODE=c.BRAND_CODE \r\n");

                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车辆类型表  tb_cllx
        /// </summary>
        public static bool AddCllx()
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return false;
            }

            DataTable dt = GetCllx();
            if (dt == null)
            {
                return false;
            }
            //去掉脏字符
            foreach (DataRow dr in dt.Rows)
            {
                for (int i = 0; i < dr.ItemArray.Length; i++)
                {
                    if ((dt.Columns[i].DataType == System.Type.GetType("System.String")) || (dt.Columns[i].DataType == System.Type.GetType("System.Object")))
                    {
                        dr[i] = StringHelper.ChkSQL(dr[i].ToString());
                    }
                }
            }
            //插入本地数据库
            try
            {
                SQLStringList = new List<string>();
                string strBrandName = string.Empty;
                string strCxName = string.Empty;
                string strCllxCode = string.Empty;
                string strCxMc = string.Empty;

                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    strBrandName = dt.Rows[i]["BRAND_NAME"] == DBNull.Value ? "" : dt.Rows[i]["BRAND_NAME"].ToString();
                    strCxName = dt.Rows[i]["SERIES_NAME"] == DBNull.Value ? "" : dt.Rows[i]["SERIES_NAME"].ToString();
                    strCllxCode = dt.Rows[i]["MODEL_CODE"] == DBNull.Value ? "" : dt.Rows[i]["MODEL_CODE"].ToString();
                    strCxMc = dt.Rows[i]["MODEL_NAME"] == DBNull.Value ? "" : dt.Rows[i]["MODEL_NAME"].ToString();
                    // Rows are filtered on series name, while the local key is the model code.
                    if (!string.IsNullOrEmpty(strCxName))
                    {
                        strSql = new StringBuilder();
                        // fcllx holds MODEL_CODE, so tb_cllx is keyed by model code.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_cllx with(nolock) where fcllx='" + strCllxCode + "'");
                        DbHelperSQL.connectionString = strConn;
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();

                            // Mapping: brand name to fcs, series name to fcrmcxdl, model code to
                            // fcllx, model name to fcxmc.
                            strSql1.Append("fcs,");
                            strSql2.Append("'" + strBrandName + "',");
                            strSql1.Append("fcrmcxdl,");
                            strSql2.Append("'" + strCxName + "',");
                            strSql1.Append("fcllx,");
                            strSql2.Append("'" + strCllxCode + "',");
                            strSql1.Append("fcxmc,");
                            strSql2.Append("'" + strCxMc + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_cllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            SQLStringList.Add(strSql.ToString());
                        }
                        else
                        {
                            // An existing row is refreshed rather than skipped, so repeated syncs
                            // pick up renamed brands, series or models; the key column fcllx is
                            // not changed.
                            strSql = new StringBuilder();
                            strSql.Append("update " + str_SvwName + ".dbo.tb_cllx set ");
                            strSql.Append("fcs='" + strBrandName + "',");
                            strSql.Append("fcrmcxdl='" + strCxName + "',");
                            strSql.Append("fcxmc='" + strCxMc + "'");
                            strSql.Append(" where fcllx='" + strCllxCode + "'");
                            SQLStringList.Add(strSql.ToString());
                        }

                    }
                }
                if (DbHelperSQL.ExecuteSqlTran("插入车辆类型数据", SQLStringList) == -1)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("插入车辆类型表数据   --AddCllx", ex.ToString());
                return false;
            }
            return true;
        }



        /// <summary>
        /// 获取DMS数据库中维修类型
        /// </summary>
        public static DataTable GetWxlx()
        {
            try
            {
                strSql = new StringBuilder();
                // AddWxlx reads only REPAIR_TYPE_NAME from this result.
                strSql.Append("select REPAIR_TYPE_CODE,REPAIR_TYPE_NAME,R_TYPE_GROUP_CODE from TM_REPAIR_TYPE");

                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch
            {
                return null;
            }
        }


        /// <summary>
        /// 插入维修类型表  tb_xllx
        /// </summary>
        public static bool AddWxlx()
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return false;
            }

            DataTable dt = GetWxlx();
            if (dt == null)
            {
                return false;
            }
            //去掉脏字符
            foreach (DataRow dr in dt.Rows)
            {
                for (int i = 0; i < dr.ItemArray.Length; i++)
                {
                    if ((dt.Columns[i].DataType == System.Type.GetType("System.String")) || (dt.Columns[i].DataType == System.Type.GetType("System.Object")))
                    {
                        dr[i] = StringHelper.ChkSQL(dr[i].ToString());
                    }
                }
            }
            //插入本地数据库
            try
            {
                SQLStringList = new List<string>();
                string strXllxCode = string.Empty;
                string strXllxName = string.Empty;
                string strXh = string.Empty;

                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // The name is both the skip condition and the local key fxllx.
                    strXllxName = dt.Rows[i]["REPAIR_TYPE_NAME"] == DBNull.Value ? "" : dt.Rows[i]["REPAIR_TYPE_NAME"].ToString();
                    if (!string.IsNullOrEmpty(strXllxName))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_xllx with(nolock) where fxllx='" + strXllxName + "'");
                        DbHelperSQL.connectionString = strConn;
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();

                            strSql1.Append("fxllx,");
                            strSql2.Append("'" + strXllxName + "',");

                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_xllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");

                            // Keeps a single insert when several DMS repair types share one name
                            // in the same run.
                            if (!SQLStringList.Contains(strSql.ToString()))
                                SQLStringList.Add(strSql.ToString());
                        }
                    }
                }

                if (DbHelperSQL.ExecuteSqlTran("插入维修类型数据", SQLStringList) == -1)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("插入维修类型数据  --AddWxlx", ex.ToString());
                return false;
            }
            return true;
        }

        /// <summary>
        /// 获取DMS数据库中车辆销售信息
        /// </summary>
        public static DataTable GetCl(string strwhere, int topNum, string strWhere_Sale)
        {
            // Unlike GetPp, this method runs the connection check itself, so it can be called
            // directly; it returns null when the link or the query fails.
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();

                // First branch of the union: vehicles in TM_VEHICLE joined to their owners. fpzh
                // falls back to substr(vin,11,7) when LICENSE is null or contains 无牌; for a
                // 17-character VIN that is positions 11 to 17, its last seven characters.
                strSql.Append("(select a.VIN as fdph, a.OWNER_NO as fkhh,b.OWNER_SPELL as fpydm,case when a.LICENSE is null then substr(a.vin,11,7) when a.LICENSE like '%无牌%' then substr(a.vin,11,7) else a.LICENSE end as fpzh,a.ENGINE_NO as ffdjh,a.GEAR_BOX as fbsxh, \r\n");
                strSql.Append("a.COLOR as fys,a.MILEAGE as fgls,a.TOTAL_CHANGE_MILEAGE as fhbgl,a.WRT_BEGIN_DATE,a.WRT_BEGIN_MILEAGE, \r\n");
                strSql.Append("a.LAST_MAINTAIN_DATE,c.STATUS_DESC as IS_FIRST_MAINTENANCE,d.STATUS_DESC as IS_CLAIM,e.STATUS_DESC as IS_MAINTAIN,f.STATUS_DESC as IS_SELF_COMPANY, \r\n");
                strSql.Append("a.SALES_DATE as flzrq,a.LICENSE_DATE as fgcrq,g.STATUS_DESC as fclxz,h.STATUS_DESC as fclyt,a.MEMBER_NO,a.PRE_PAY, \r\n");
                strSql.Append("a.INSURANCE_BEGIN_DATE,a.INSURANCE_END_DATE as fbxdqsj,a.DELIVERER,i.STATUS_DESC as DELIVERER_GENDER, \r\n");
                strSql.Append("a.DELIVERER_PHONE,a.DELIVERER_MOBILE,a.MODEL_CODE as fcllx,a.DELIVERER_ADDRESS, \r\n");
                strSql.Append("a.ZIP_CODE,a.FOUND_DATE as fjlrq,a.VEHICLE_REMARK,j.USER_NAME as CREATE_BY,a.UPDATE_DATE, \r\n");
                strSql.Append("b.OWNER_NAME as fkhmc,CONTACTOR_PHONE as flxdh,b.CONTACTOR_MOBILE as fmobile,b.CONTACTOR_CREDIT as fsfzh, \r\n");
                strSql.Append("k.STATUS_DESC as CONTACTOR_PROVINCE,l.STATUS_DESC as CONTACTOR_CITY,m.STATUS_DESC as  CONTACTOR_DISTRICT,b.CONTACTOR_ZIP_CODE as fyb, \r\n");
                strSql.Append("b.CONTACTOR_ADDRESS as flxdz,b.CONTACTOR_EMAIL as femail,b.CONTACTOR_NAME as flxr,n.model_name as fcxmc \r\n");
                strSql.Append("from TM_VEHICLE a  \r\n");
                strSql.Append("join TM_OWNER b on  a.OWNER_NO=b.OWNER_NO \r\n");
                // Each coded column is joined to TM_SYSTEM_STATUS under its own alias, so the
                // result carries status descriptions rather than codes.
                strSql.Append("left join TM_SYSTEM_STATUS c on c.STATUS_CODE=a.IS_FIRST_MAINTENANCE \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS d on d.STATUS_CODE=a.IS_CLAIM \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS e on e.STATUS_CODE=a.IS_MAINTAIN \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS f on f.STATUS_CODE=a.IS_SELF_COMPANY \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS g on g.STATUS_CODE=a.VEHICLE_PURPOSE \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS h on h.STATUS_CODE=a.BUSINESS_KIND \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS i on i.STATUS_CODE=a.DELIVERER_GENDER \r\n");
                strSql.Append("left join TM_USER j on j.USER_ID=a.CREATE_BY \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS k on k.STATUS_CODE=b.CONTACTOR_PROVINCE  \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS l on l.STATUS_CODE=b.CONTACTOR_CITY  \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS m on m.STATUS_CODE=b.CONTACTOR_DISTRICT \r\n");
                strSql.Append("left join TM_MODEL n on a.MODEL_CODE=n.MODEL_CODE \r\n");
                // strwhere is appended verbatim after "where 1=1", so a caller's condition must
                // begin with "and"; an empty string leaves this branch unfiltered.
                strSql.Append("where 1=1 " + strwhere + "\r\n");
                strSql.Append(" union \r\n");
                // Second branch: TM_CUSTOMER_VEHICLE rows, with constants filling columns that
                // table lacks ('' text, 0.00 amounts, '1900-01-01' dates, 否/是 flags), so both
                // branches have the same column count and order as UNION needs; the output names
                // come from the first branch.
                strSql.Append("select a.vin  as fdph,customer_id as fkhh,'' as fpydm,substr(a.vin,11,7) as fpzh,'' as ffdjh,'' as fbsxh,color_code as fys,\r\n");
                // A null kilos value becomes 0.00 after the cast to numeric(18,2).
                strSql.Append("cast(case when kilos is null then '0.00' else kilos end  as numeric(18,2)) as fgls,0.00 as fhbgl,\r\n");
                strSql.Append("'1900-01-01' as WRT_BEGIN_DATE,0.00 as WRT_BEGIN_MILEAGE,'1900-01-01' as LAST_MAINTAIN_DATE,'否' as IS_FIRST_MAINTENANCE,'否' as IS_CLAIM,\r\n");
                strSql.Append("'否' as IS_MAINTAIN,'是' as IS_SELF_COMPANY,INVTIME as flzrq,INVTIME as fgcrq,\r\n");
                // custtype 个人 gives the private-car values; any other value, null included, gives
                // the official-car values.
                strSql.Append("case when custtype='个人' then '私家车' else '公务车' end as fclxz,\r\n");
                strSql.Append("case when custtype='个人' then '家庭用车' else '公务用车' end as fclyt,\r\n");
                strSql.Append("card_no as MEMBER_NO,0.00 as PRE_PAY,'1900-01-01' as INSURANCE_BEGIN_DATE,'1900-01-01' as fbxdqsj,CONTACTOR_NAME as DELIVERER,\r\n");
                strSql.Append("cus_gender as DELIVERER_GENDER,phone as DELIVERER_PHONE,mobile as DELIVERER_MOBILE,a.model_code as fcllx,'' as DELIVERER_ADDRESS,\r\n");
                strSql.Append("CUSTOMER_ZONE_NUM as ZIP_CODE,a.CREATE_DATE as fjlrq,'' as VEHICLE_REMARK,'' as CREATE_BY,a.UPDATE_DATE,a.customer_name as fkhmc,phone as flxdh,mobile as fmobile,certificate_no as fsfzh,\r\n");
                // flxdz joins province, city and town with the DB2 || concatenation operator.
                strSql.Append("PROVINCE as CONTACTOR_PROVINCE,city as CONTACTOR_CITY,town as CONTACTOR_DISTRICT,a.CUSTOMER_ZONE_NUM as fyb,PROVINCE||city||town as flxdz,'' as femail,CONTACTOR_NAME as flxr,n.model_name as fcxmc \r\n");
                strSql.Append("from TM_CUSTOMER_VEHICLE a \r\n");
                strSql.Append("left join TM_MODEL n on a.MODEL_CODE=n.MODEL_CODE \r\n");
                // strWhere_Sale also needs a leading "and", because it follows "where 1=1" and
                // comes before the VIN exclusion.
                strSql.Append("where 1=1 \r\n" + strWhere_Sale);
                // Excluding VINs already in TM_VEHICLE keeps a vehicle from appearing in both
                // branches; the closing parenthesis ends the parenthesised union.
                strSql.Append(" and a.vin not in(select vin from TM_VEHICLE ))");

                // The limit applies to the whole union because the union is parenthesised; topNum
                // 50 appends " fetch first 50 rows only", and zero or a negative number means no
                // limit.
                if (topNum > 0)
                {
                    strSql.Append(" fetch first " + topNum.ToString().Trim() + " rows only \r\n");
                }
                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 获取DMS数据维修信息
        /// </summary>
        /// <param name="strwhere">查询条件</param>
        /// <returns></returns>
        public static DataTable GetWts(string strwhere)
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                // Repair order header, with the service advisor name and status descriptions
                // resolved through the joins below.
                strSql.Append("SELECT a.RO_NO as fwtsh,a.RO_REPAIR_TYPE_NAME as fxllx,c.EMPLOYEE_NAME as fywjd,a.RO_CREATE_DATE as fxlrq,a.END_TIME_SUPPOSED as fjcrq,a.OWNER_NO as fkhh,a.OWNER_NAME as fkhmc,\r\n");
                strSql.Append("a.VIN as fdph,a.ENGINE_NO as ffdjh,a.MODEL_CODE as fcllx,a.LICENSE as fpzh,a.TOTAL_MILEAGE as fgls,a.DELIVERER,\r\n");
                strSql.Append("a.DELIVERER_PHONE,a.DELIVERER_MOBILE,b.STATUS_DESC as COMPLETE_TAG, \r\n");
                strSql.Append("a.COMPLETE_TIME as fjgrq,a.LABOUR_PRICE as fxlgsdj,a.LABOUR_AMOUNT as fgsf,a.REPAIR_PART_AMOUNT as fwxflje,a.SALES_PART_AMOUNT as fxse,a.REPAIR_AMOUNT as fzje,a.MEMBER_NO,a.RO_TROUBLE_DESC as fgzms, \r\n");
                strSql.Append("a.CHECK_RESULT as fjcjg,a.PRE_JUDGE as fsxzz,a.CHECK_CODE as fsbcode,d.STATUS_DESC as fsbcodepz,e.STATUS_DESC as fwtszt,case when f.BALANCE_NO is null then '' else f.BALANCE_NO end as fjsdjh \r\n");
                strSql.Append(" FROM TT_REPAIR_ORDER a \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS b on b.STATUS_CODE=a.COMPLETE_TAG  \r\n");
                strSql.Append("left join TM_EMPLOYEE c on c.EMPLOYEE_NO=a.SERVICE_ADVISOR  \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS d on d.STATUS_CODE=a.VOUCHER_TYPE  \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS e on e.STATUS_CODE=a.RO_STATUS  \r\n");
                // Only settlement rows with null LAST_BALANCE_NO and null CANCEL_BALANCE_EXPLAIN
                // are joined; an order with none gets fjsdjh '' from the case expression, and one
                // with several such rows appears once per row.
                strSql.Append("left join TT_BALANCE_ACCOUNTS f on a.RO_NO=f.BALANCE_BUSINESS_NO and f.LAST_BALANCE_NO is null and f.CANCEL_BALANCE_EXPLAIN is null  \r\n");
                // Orders with a MAKE_UNABLE_REASON are excluded; strwhere follows a line break and
                // must begin with "and".
                strSql.Append("where 1=1 and a.MAKE_UNABLE_REASON is null \r\n" + strwhere);

                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch
            {
                return null;
            }

        }


        /// <summary>
        /// 获取DMS数据库中职工信息
        /// </summary>
        public static DataTable GetZgxx()
        {
            try
            {
                strSql = new StringBuilder();
                // Flags and gender are returned as status descriptions, which AddZgxx then maps to
                // single letters.
                strSql.Append("select b.status_desc as IS_SERVICE_ADVISOR,a.EMPLOYEE_NO,a.EMPLOYEE_NAME,c.status_desc as GENDER,d.status_desc as IS_TECHNICIAN \r\n");
                strSql.Append("from TM_EMPLOYEE a \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS b on a.IS_SERVICE_ADVISOR=b.status_code \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS c on a.GENDER=c.status_code \r\n");
                strSql.Append("left join TM_SYSTEM_STATUS d on a.IS_TECHNICIAN=d.status_code \r\n");
                return OdbcHelper.Query(strSql.ToString(), 0).Tables[0];
            }
            catch (Exception ex)
            {
                // The logged SQL is the text just built in the shared strSql.
                PubConstant.WriteErrorTextNew("获取职工信息数据失败  --GetZgxx sql:" + strSql.ToString(), ex.ToString());
                return null;
            }

        }

        /// <summary>
        /// 插入职工表  tb_zgxx
        /// </summary>
        public static bool AddZgxx()
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return false;
            }
            // Unlike the other Add methods, the fetch and cleaning run inside the try, so their
            // exceptions are logged too.
            try
            {
                DataTable dt = GetZgxx();
                if (dt == null)
                {
                    return false;
                }
                //去掉脏字符
                foreach (DataRow dr in dt.Rows)
                {
                    for (int i = 0; i < dr.ItemArray.Length; i++)
                    {
                        if ((dt.Columns[i].DataType == System.Type.GetType("System.String")) || (dt.Columns[i].DataType == System.Type.GetType("System.Object")))
                        {
                            dr[i] = StringHelper.ChkSQL(dr[i].ToString());
                        }
                    }
                }

                SQLStringList = new List<string>();
                string strIsFwgw = string.Empty;
                string strEmpno = string.Empty;
                string strempname = string.Empty;
                string gender = string.Empty;
                string Istechnician = string.Empty;
                for (int i = 0; i < dt.Rows.Count; i++)
                {
                    // The service advisor description is stored unmapped in fisfwgw, unlike the
                    // technician flag below.
                    strIsFwgw = dt.Rows[i]["IS_SERVICE_ADVISOR"] == DBNull.Value ? "" : dt.Rows[i]["IS_SERVICE_ADVISOR"].ToString();
                    strEmpno = dt.Rows[i]["EMPLOYEE_NO"] == DBNull.Value ? "" : dt.Rows[i]["EMPLOYEE_NO"].ToString();
                    strempname = dt.Rows[i]["EMPLOYEE_NAME"] == DBNull.Value ? "" : dt.Rows[i]["EMPLOYEE_NAME"].ToString();
                    gender = dt.Rows[i]["GENDER"] == DBNull.Value ? "" : dt.Rows[i]["GENDER"].ToString();
                    // 男 becomes "T", 女 becomes "F"; 未知 and any other text, including an empty
                    // value, becomes "".
                    switch (gender)
                    {
                        case "男":
                            gender = "T";
                            break;
                        case "女":
                            gender = "F";
                            break;
                        case "未知":
                            gender = "";
                            break;
                        default:
                            gender = "";
                            break;
                    };
                    Istechnician = dt.Rows[i]["IS_TECHNICIAN"] == DBNull.Value ? "" : dt.Rows[i]["IS_TECHNICIAN"].ToString();
                    // 是 becomes "T", 否 becomes "F", and anything else becomes "".
                    switch (Istechnician)
                    {
                        case "是":
                            Istechnician = "T";
                            break;
                        case "否":
                            Istechnician = "F";
                            break;
                        default:
                            Istechnician = "";
                            break;
                    };
                    // Rows without an employee number are skipped; the number is the local key
                    // fzgdm.
                    if (!string.IsNullOrEmpty(strEmpno))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_zgxx with(nolock) where fzgdm='" + strEmpno + "'");
                        DbHelperSQL.connectionString = strConn;
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();

                            strSql1.Append("fzgdm,");
                            strSql2.Append("'" + strEmpno + "',");
                            strSql1.Append("fxm,");
                            strSql2.Append("'" + strempname + "',");
                            strSql1.Append("fxb,");
                            strSql2.Append("'" + gender + "',");
                            strSql1.Append("fisfwgw,");
                            strSql2.Append("'" + strIsFwgw + "',");
                            strSql1.Append("fxlg,");
                            strSql2.Append("'" + Istechnician + "',");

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
                            // An existing employee has name, gender, advisor and technician fields
                            // refreshed; fzgdm itself is not changed.
                            strSql = new StringBuilder();
                            strSql.Append("update " + str_SvwName + ".dbo.tb_zgxx set ");
                            strSql.Append("fxm='" + strempname + "',");
                            strSql.Append("fxb='" + gender + "',");
                            strSql.Append("fisfwgw='" + strIsFwgw + "', \r\n");
                            strSql.Append("fxlg='" + Istechnician + "' \r\n");
                            strSql.Append("where fzgdm='" + strEmpno + "'");
                            SQLStringList.Add(strSql.ToString());
                        }

                    }
                }
                // Assigned again before the transaction so it targets strConn even when no row
                // reached the assignment inside the loop.
                DbHelperSQL.connectionString = strConn;
                if (DbHelperSQL.ExecuteSqlTran("获取职工信息数据", SQLStringList) == -1)
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("获取职工信息数据  --AddZgxx", ex.ToString());
                return false;
            }
            return true;
        }


        /// <summary>
        /// 获取DMS数据库中消耗工时数据
        /// </summary>
        public static DataTable GetXlgw(string strWtsh, string strJsdh)
        {
            // The connection check also sets OdbcHelper.connectionString, which QueryDms uses to
            // open its own connection.
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                // strJsdh equal to "" selects repair-order labour keyed by strWtsh; any other
                // value, null included, selects settlement labour keyed by strJsdh, and QueryDms
                // binds a null as "".
                if (strJsdh == "")
                {
                    // fsel is a constant 'True' column; in this branch fzqgsf and fzhgsf both come
                    // from LABOUR_AMOUNT, whereas the settlement branch takes fzhgsf from
                    // REAL_RECEIVE_AMOUNT.
                    strSql.Append("select 'True' as fsel,a.LABOUR_CODE as fgwh,a.LABOUR_NAME as fgwmc,a.LABOUR_PRICE as fgsdj,a.STD_LABOUR_HOUR as fxlgs, \r\n");
                    strSql.Append("a.LABOUR_AMOUNT as fzqgsf,a.LABOUR_AMOUNT as fzhgsf,a.REPAIR_TYPE_CODE as fxllxdm,b.REPAIR_TYPE_NAME as fxllx \r\n");
                    strSql.Append("from TT_RO_LABOUR a \r\n");
                    strSql.Append("left join TM_REPAIR_TYPE b on a.REPAIR_TYPE_CODE=b.REPAIR_TYPE_CODE \r\n");
                    strSql.Append("where a.RO_NO=? \r\n");
                    // Returns here, so the final return below is reached only from the settlement
                    // branch.
                    return QueryDms(strSql.ToString(), strWtsh);
                }
                else
                {
                    strSql.Append("select 'True' as fsel,a.LABOUR_CODE as fgwh,a.LABOUR_NAME as fgwmc,a.LABOUR_PRICE as fgsdj,a.STD_LABOUR_HOUR as fxlgs, \r\n");
                    strSql.Append("a.LABOUR_AMOUNT as fzqgsf,a.REAL_RECEIVE_AMOUNT as fzhgsf,a.REPAIR_TYPE_CODE as fxllxdm,b.REPAIR_TYPE_NAME as fxllx \r\n");
                    strSql.Append("from TT_BALANCE_LABOUR a \r\n");
                    strSql.Append("left join TM_REPAIR_TYPE b on a.REPAIR_TYPE_CODE=b.REPAIR_TYPE_CODE \r\n");
                    strSql.Append("where a.BALANCE_NO=? \r\n");
                }
                return QueryDms(strSql.ToString(), strJsdh);
            }
            catch
            {
                return null;
            }

        }

        /// <summary>
        /// 获取DMS数据库中消耗配件数据
        /// </summary>
        public static DataTable GetXlpj(string strWtsh, string strJsdh)
        {
            if (!MiteFen.IsConnection_DB2(strConn, str_SvwName))
            {
                return null;
            }

            try
            {
                strSql = new StringBuilder();
                // Same branch choice as GetXlgw: "" selects repair-order parts by strWtsh, and
                // anything else selects settlement parts by strJsdh.
                if (strJsdh == "")
                {
                    // In this branch fjehj and fzhje both come from PART_SALES_AMOUNT; the
                    // settlement branch takes fzhje from REAL_RECEIVE_AMOUNT.
                    strSql.Append("select 'True' as fsel,a.STORAGE_POSITION_CODE as fckdm,a.PART_NO as fpjdm,a.PART_NAME as fpjmc,a.PART_QUANTITY as fsl, \r\n");
                    strSql.Append("a.PART_SALES_PRICE as fdj,a.PART_SALES_AMOUNT as fjehj,a.PART_SALES_AMOUNT as fzhje,b.REPAIR_TYPE_NAME as fxllx \r\n");
                    strSql.Append(" from TT_RO_REPAIR_PART a \r\n");
                    strSql.Append(" left join TM_REPAIR_TYPE b on a.REPAIR_TYPE_CODE=b.REPAIR_TYPE_CODE \r\n");
                    strSql.Append(" where a.RO_NO=? \r\n");
                    return QueryDms(strSql.ToString(), strWtsh);
                }
                else
                {
                    strSql.Append("select 'True' as fsel,a.STORAGE_POSITION_CODE as fckdm,a.PART_NO as fpjdm,a.PART_NAME as fpjmc,a.PART_QUANTITY as fsl, \r\n");
                    strSql.Append("a.PART_SALES_PRICE as fdj,a.PART_SALES_AMOUNT as fjehj,a.REAL_RECEIVE_AMOUNT as fzhje,b.REPAIR_TYPE_NAME as fxllx \r\n");
                    strSql.Append(" from TT_BALANCE_REPAIR_PART a \r\n");
                    strSql.Append(" left join TM_REPAIR_TYPE b on a.REPAIR_TYPE_CODE=b.REPAIR_TYPE_CODE \r\n");
                    strSql.Append(" where a.BALANCE_NO=? \r\n");
                }
                return QueryDms(strSql.ToString(), strJsdh);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Runs a query with one ? marker against OdbcHelper.connectionString. ODBC binds
        /// parameters by position, so the name "p1" is not matched and the single parameter fills
        /// the one marker. Fill opens and closes the connection itself, and the using blocks
        /// dispose the connection, command and adapter; a null value is bound as "", and the first
        /// result table is returned.
        /// </summary>
        private static DataTable QueryDms(string sql, string value)
        {
            using (OdbcConnection conn = new OdbcConnection(OdbcHelper.connectionString))
            using (OdbcCommand cmd = new OdbcCommand(sql, conn))
            using (OdbcDataAdapter da = new OdbcDataAdapter(cmd))
            {
                cmd.Parameters.Add("p1", OdbcType.VarChar).Value = value ?? string.Empty;
                DataSet ds = new DataSet();
                da.Fill(ds);
                return ds.Tables[0];
            }
        }
        #endregion

        /// <summary>
        /// 获取上传DB文件路径
        /// </summary>
        /// <param name="strFileUrl">Config文件路径</param>
        /// <param name="strFieldName"></param>
        /// <returns></returns>
        public static string GetFileText(string strFileUrl, string strFieldName, char charSplit)
        {
            // Stays "" when the file is missing, no line matches, or anything throws.
            string strText = string.Empty;
            try
            {
                StringBuilder strContent = new StringBuilder();
                if (System.IO.File.Exists(strFileUrl))
                {
                    // The file is read as UTF-8, one line at a time, stopping at the first match.
                    StreamReader sr = new StreamReader(strFileUrl, Encoding.GetEncoding("utf-8"));
                    string strLine = sr.ReadLine();
                    while (strLine != null)
                    {
                        // This is a prefix match, so a field name "Db" also matches a line
                        // starting with "DbPath"; the first matching line wins.
                        if (strLine.StartsWith(strFieldName))
                        {
                            // The line is split on every separator, and element 1 is the text
                            // between the first and second one: "Key=a=b" split on '=' gives "a".
                            // A matching line with no separator makes strArray[1] throw, and the
                            // catch leaves the result "".
                            string[] strArray = strLine.Split(charSplit);
                            strText = strArray[1];
                            break;
                        }
                        strLine = sr.ReadLine();
                    }
                    // The reader is disposed here only when the loop finishes without an
                    // exception.
                    sr.Dispose();
                }
            }
            catch
            {
            }
            return strText;
        }
    }
}
