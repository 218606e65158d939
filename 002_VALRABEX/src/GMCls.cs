/*
 * Fetches reference data and repair and vehicle records from a remote dealer service, then either
 * writes them into local SQL Server tables or returns them as DataTables that use the local column
 * names. Each fetch method first checks PublicClass.LoginSuccess, then sends one action through
 * PublicClass.SendAction. It parses the reply either as XML into a DataSet or, through
 * GetDataTable, as fixed-width records laid out by a local definition file. Each Add method calls
 * its matching fetch method, passes text cells through PublicClass.ChkSQL, and uses
 * DbHelperSQL.Exists to choose insert or update per row. It then runs all the collected statements
 * together through DbHelperSQL.ExecuteSqlTran. Fetch methods return null and Add methods return
 * false on the failures they catch, some after logging through PubConstant.WriteErrorTextNew.
 */
namespace VALRABEX 
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.IO;
    using System.Text;
    using System.Windows.Forms;
    using System.Xml;
    using DBUtility;

    /// <summary>
    /// All members are static, so callers use the class directly. The SQL builders below are shared
    /// by every Add method.
    /// </summary>
    public class GMCls
    {
        /// <summary>
        /// Holds the batch of insert and update statements built by one Add method. Each Add method
        /// replaces it with a new list before adding statements, so statements from an earlier call
        /// never reach a later ExecuteSqlTran.
        /// </summary>
        private static List<string> SQLStringList = new List<string>();
        /// <summary>
        /// Holds first the count(1) existence query for a row and then, rebuilt from scratch, the
        /// insert or update for that same row. Each use starts with a new StringBuilder, so nothing
        /// from the previous row remains.
        /// </summary>
        private static StringBuilder strSql;
        /// <summary>
        /// Column list for an insert, built as "name," pieces with one trailing comma that is cut
        /// off before use.
        /// </summary>
        private static StringBuilder strSql1;
        /// <summary>
        /// Value list for an insert, built in the same order as strSql1 so that the nth value lines
        /// up with the nth column.
        /// </summary>
        private static StringBuilder strSql2;

        /// <summary>
        /// Loads vehicle models from the service and saves them in tb_cllx, keyed on fcllx (the
        /// model code). Existing codes are updated and new codes are inserted. Returns true only
        /// when the batch execution does not report -1.
        /// </summary>
        public static bool AddCllx()
        {
            // A null table means the login or the XML parse inside GetCllx failed; GetCllx has
            // already logged the reason.
            DataTable table = GetCllx();
            if (table == null)
            {
                return false;
            }
            try
            {
                // Passes every cell of string or object type through ChkSQL in place, before any
                // value is put into SQL text. GetCllx creates its columns with Columns.Add(name),
                // which gives them type string, so every cell here goes through this loop.
                for (int j = 0; j < table.Rows.Count; j++)
                {
                    for (int k = 0; k < table.Rows[j].ItemArray.Length; k++)
                    {
                        if ((table.Columns[k].DataType == Type.GetType("System.String")) || (table.Columns[k].DataType == Type.GetType("System.Object")))
                        {
                            table.Rows[j][k] = PublicClass.ChkSQL(table.Rows[j][k].ToString());
                        }
                    }
                }
                // Starts an empty batch for this call.
                SQLStringList = new List<string>();
                string st_BRAND_NAME = string.Empty;
                string st_SERIES_NAME = string.Empty;
                string st_MODEL_CODE = string.Empty;
                string st_MODEL_NAME = string.Empty;
                for (int i = 0; i < table.Rows.Count; i++)
                {
                    // The null test only catches a null reference. A DBNull cell still reaches
                    // ToString and becomes "".
                    st_BRAND_NAME = table.Rows[i]["BRAND_NAME"] == null ? "" : table.Rows[i]["BRAND_NAME"].ToString();
                    st_SERIES_NAME = table.Rows[i]["SERIES_NAME"] == null ? "" : table.Rows[i]["SERIES_NAME"].ToString();
                    st_MODEL_CODE = table.Rows[i]["MODEL_CODE"] == null ? "" : table.Rows[i]["MODEL_CODE"].ToString();
                    st_MODEL_NAME = table.Rows[i]["MODEL_NAME"] == null ? "" : table.Rows[i]["MODEL_NAME"].ToString();
                    // Rows with no series name are skipped completely, even when a model code is
                    // present. The lookup and the statements themselves are keyed on the model
                    // code.
                    if (!string.IsNullOrEmpty(st_SERIES_NAME))
                    {
                        strSql = new StringBuilder();
                        // The with(nolock) table hint lets the count read without waiting on locks
                        // held by other sessions.
                        strSql.Append("select count(1) from " + PublicClass.strDBName + ".dbo.tb_cllx with(nolock) where fcllx='" + st_MODEL_CODE + "' \r\n");
                        // Exists runs right away against the stored data, but the statements only
                        // run later as one batch. So the choice between insert and update reflects
                        // the table as it was before this call.
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            // Column and value pieces are added in pairs: fcs gets the brand name,
                            // fcrmcxdl the series name, fcllx the model code and fcxmc the model
                            // name.
                            strSql1.Append("fcs,");
                            strSql2.Append("'" + st_BRAND_NAME + "',");
                            strSql1.Append("fcrmcxdl,");
                            strSql2.Append("'" + st_SERIES_NAME + "',");
                            strSql1.Append("fcllx,");
                            strSql2.Append("'" + st_MODEL_CODE + "',");
                            strSql1.Append("fcxmc,");
                            strSql2.Append("'" + st_MODEL_NAME + "',");
                            strSql.Append("insert into " + PublicClass.strDBName + ".dbo.tb_cllx(");
                            // Drops the last comma. For example "fcs,fcrmcxdl,fcllx,fcxmc,"
                            // becomes "fcs,fcrmcxdl,fcllx,fcxmc" inside the parentheses.
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            SQLStringList.Add(strSql.ToString());
                        }
                        else
                        {
                            // For a model code that is already stored, rewrites its brand, series
                            // and model name. fcllx appears only in the where clause and is never
                            // changed.
                            strSql = new StringBuilder();
                            strSql.Append("update " + PublicClass.strDBName + ".dbo.tb_cllx set ");
                            strSql.Append("fcs='" + st_BRAND_NAME + "',");
                            strSql.Append("fcrmcxdl='" + st_SERIES_NAME + "',");
                            strSql.Append("fcxmc='" + st_MODEL_NAME + "'");
                            strSql.Append(" where fcllx='" + st_MODEL_CODE + "'");
                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // Any return value other than -1 counts as success. The batch is handed over even
                // when no row produced a statement.
                if (DbHelperSQL.ExecuteSqlTran(SQLStringList, PublicClass.ConnectString) != -1)
                {
                    return true;
                }
                return false;
            }
            catch (Exception exception)
            {
                // Logs the full exception text under a fixed label and reports failure as false.
                PubConstant.WriteErrorTextNew("插入车辆类型表数据   --AddCllx", exception.ToString());
                return false;
            }
        }

        /// <summary>
        /// Loads car series from the service and inserts the ones not yet stored into tb_crmcxdl.
        /// Unlike AddCllx, it never updates an existing row.
        /// </summary>
        public static bool AddCx()
        {
            // Null means GetCx failed on login or parsing and has already logged it.
            DataTable table = GetCx();
            if (table == null)
            {
                return false;
            }
            // This sanitising pass runs before the try block, so an exception thrown here goes to
            // the caller instead of being logged and turned into false.
            for (int j = 0; j < table.Rows.Count; j++)
            {
                for (int k = 0; k < table.Rows[j].ItemArray.Length; k++)
                {
                    if ((table.Columns[k].DataType == Type.GetType("System.String")) || (table.Columns[k].DataType == Type.GetType("System.Object")))
                    {
                        table.Rows[j][k] = PublicClass.ChkSQL(table.Rows[j][k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string st_BRAND_NAME = string.Empty;
                string st_SERIES_CODE = string.Empty;
                string st_SERIES_NAME = string.Empty;
                for (int i = 0; i < table.Rows.Count; i++)
                {
                    st_BRAND_NAME = table.Rows[i]["BRAND_NAME"] == null ? "" : table.Rows[i]["BRAND_NAME"].ToString();
                    st_SERIES_CODE = table.Rows[i]["SERIES_CODE"] == null ? "" : table.Rows[i]["SERIES_CODE"].ToString();
                    st_SERIES_NAME = table.Rows[i]["SERIES_NAME"] == null ? "" : table.Rows[i]["SERIES_NAME"].ToString();
                    // A row passes this filter on SERIES_CODE, but the code itself is never
                    // stored. The existence query and the insert use only the series name and the
                    // brand name.
                    if (!string.IsNullOrEmpty(st_SERIES_CODE))
                    {
                        strSql = new StringBuilder();
                        // The lookup uses fcxdl, which holds the series name, so two series with
                        // the same Chinese name count as one stored row.
                        strSql.Append("select count(1) from " + PublicClass.strDBName + ".dbo.tb_crmcxdl with(nolock) where fcxdl='" + st_SERIES_NAME + "'");
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            // Writes fpp as the brand name and fcxdl as the series name.
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + st_BRAND_NAME + "',");
                            strSql1.Append("fcxdl,");
                            strSql2.Append("'" + st_SERIES_NAME + "',");
                            strSql.Append("insert into " + PublicClass.strDBName + ".dbo.tb_crmcxdl(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // Same result rule as in AddCllx: only -1 is reported as failure.
                if (DbHelperSQL.ExecuteSqlTran(SQLStringList, PublicClass.ConnectString) != -1)
                {
                    return true;
                }
                return false;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("插入车型大类数据  --AddCx", exception.ToString());
                return false;
            }
        }

        /// <summary>
        /// Loads brands from the service and inserts each brand name that is missing from tb_carpp.
        /// Existing brands are left unchanged.
        /// </summary>
        public static bool AddPp()
        {
            DataTable table = GetPp();
            if (table == null)
            {
                return false;
            }
            // Runs outside the try block, just as in AddCx, so errors here are not caught by this
            // method.
            for (int j = 0; j < table.Rows.Count; j++)
            {
                for (int k = 0; k < table.Rows[j].ItemArray.Length; k++)
                {
                    if ((table.Columns[k].DataType == Type.GetType("System.String")) || (table.Columns[k].DataType == Type.GetType("System.Object")))
                    {
                        table.Rows[j][k] = PublicClass.ChkSQL(table.Rows[j][k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string st_BRAND_CODE = string.Empty;
                string st_BRAND_NAME = string.Empty;
                for (int i = 0; i < table.Rows.Count; i++)
                {
                    st_BRAND_CODE = table.Rows[i]["BRAND_CODE"] == null ? "" : table.Rows[i]["BRAND_CODE"].ToString();
                    st_BRAND_NAME = table.Rows[i]["BRAND_NAME"] == null ? "" : table.Rows[i]["BRAND_NAME"].ToString();
                    // Brand names are the key; BRAND_CODE is read but never written to the table.
                    if (!string.IsNullOrEmpty(st_BRAND_NAME))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + PublicClass.strDBName + ".dbo.tb_carpp with(nolock) where fpp='" + st_BRAND_NAME + "'");
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + st_BRAND_NAME + "',");
                            strSql.Append("insert into " + PublicClass.strDBName + ".dbo.tb_carpp(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            // GetPp does not merge duplicate brand names, and Exists only sees
                            // rows stored before this batch. Without this check, two TM_BRAND rows
                            // with the same name would queue the same insert twice. Here the
                            // second identical statement text is dropped.
                            if (!SQLStringList.Contains(strSql.ToString()))
                            {
                                SQLStringList.Add(strSql.ToString());
                            }
                        }
                    }
                }
                // Only -1 from ExecuteSqlTran is reported as failure.
                if (DbHelperSQL.ExecuteSqlTran(SQLStringList, PublicClass.ConnectString) != -1)
                {
                    return true;
                }
                return false;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("插入品牌数据  --AddPp", exception.ToString());
                return false;
            }
        }

        /// <summary>
        /// Loads repair types from the service and inserts each missing type name into tb_xllx.
        /// Existing names are left unchanged.
        /// </summary>
        public static bool AddWxlx()
        {
            DataTable table = GetWxlx();
            if (table == null)
            {
                return false;
            }
            // Sanitising happens before the try block, so exceptions from ChkSQL reach the caller.
            for (int j = 0; j < table.Rows.Count; j++)
            {
                for (int k = 0; k < table.Rows[j].ItemArray.Length; k++)
                {
                    if ((table.Columns[k].DataType == Type.GetType("System.String")) || (table.Columns[k].DataType == Type.GetType("System.Object")))
                    {
                        table.Rows[j][k] = PublicClass.ChkSQL(table.Rows[j][k].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string st_REPAIR_TYPE_NAME = string.Empty;
                for (int i = 0; i < table.Rows.Count; i++)
                {
                    st_REPAIR_TYPE_NAME = table.Rows[i]["REPAIR_TYPE_NAME"] == null ? "" : table.Rows[i]["REPAIR_TYPE_NAME"].ToString();
                    // Rows with an empty name are skipped; REPAIR_TYPE_CODE is never stored here.
                    if (!string.IsNullOrEmpty(st_REPAIR_TYPE_NAME))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + PublicClass.strDBName + ".dbo.tb_xllx with(nolock) where fxllx='" + st_REPAIR_TYPE_NAME + "'");
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fxllx,");
                            strSql2.Append("'" + st_REPAIR_TYPE_NAME + "',");
                            strSql.Append("insert into " + PublicClass.strDBName + ".dbo.tb_xllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            // Drops an insert whose exact text is already queued. That happens
                            // when two codes share a name and neither name is stored yet.
                            if (!SQLStringList.Contains(strSql.ToString()))
                            {
                                SQLStringList.Add(strSql.ToString());
                            }
                        }
                    }
                }
                if (DbHelperSQL.ExecuteSqlTran(SQLStringList, PublicClass.ConnectString) != -1)
                {
                    return true;
                }
                return false;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("插入维修类型数据  --AddWxlx", exception.ToString());
                return false;
            }
        }

        /// <summary>
        /// Loads employees from the service into tb_zgxx, keyed on fzgdm (the employee number).
        /// Stored numbers are updated and new ones inserted. Unlike the other Add methods, the
        /// fetch and the sanitising both run inside the try block.
        /// </summary>
        public static bool AddZgxx()
        {
            try
            {
                DataTable table = GetZgxx();
                if (table == null)
                {
                    return false;
                }
                for (int j = 0; j < table.Rows.Count; j++)
                {
                    for (int k = 0; k < table.Rows[j].ItemArray.Length; k++)
                    {
                        if ((table.Columns[k].DataType == Type.GetType("System.String")) || (table.Columns[k].DataType == Type.GetType("System.Object")))
                        {
                            table.Rows[j][k] = PublicClass.ChkSQL(table.Rows[j][k].ToString());
                        }
                    }
                }
                SQLStringList = new List<string>();
                string st_IS_SERVICE_ADVISOR = string.Empty;
                string st_EMPLOYEE_NO = string.Empty;
                string st_EMPLOYEE_NAME = string.Empty;
                string st_GENDER = string.Empty;
                for (int i = 0; i < table.Rows.Count; i++)
                {
                    st_IS_SERVICE_ADVISOR = table.Rows[i]["IS_SERVICE_ADVISOR"] == null ? "" : table.Rows[i]["IS_SERVICE_ADVISOR"].ToString();
                    // Only the text "1" maps to "是". Every other value, including an empty string,
                    // maps to "否".
                    switch (st_IS_SERVICE_ADVISOR)
                    {
                        case "1":
                            st_IS_SERVICE_ADVISOR = "是";
                            break;

                        default:
                            st_IS_SERVICE_ADVISOR = "否";
                            break;
                    }
                    st_EMPLOYEE_NO = table.Rows[i]["EMPLOYEE_NO"] == null ? "" : table.Rows[i]["EMPLOYEE_NO"].ToString();
                    st_EMPLOYEE_NAME = table.Rows[i]["EMPLOYEE_NAME"] == null ? "" : table.Rows[i]["EMPLOYEE_NAME"].ToString();
                    st_GENDER = table.Rows[i]["GENDER"] == null ? "" : table.Rows[i]["GENDER"].ToString();
                    // Only "男" maps to "T". Any other value, including an empty or unrecognised
                    // gender, becomes "F".
                    switch (st_GENDER)
                    {
                        case "男":
                            st_GENDER = "T";
                            break;

                        default:
                            st_GENDER = "F";
                            break;
                    }
                    // Employees without a number are skipped. GetZgxx collapses all of them into
                    // one row with an empty number anyway.
                    if (!string.IsNullOrEmpty(st_EMPLOYEE_NO))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + PublicClass.strDBName + ".dbo.tb_zgxx with(nolock) where fzgdm='" + st_EMPLOYEE_NO + "'");
                        if (!DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            // Column and value pairs: fzgdm number, fxm name, fxb mapped gender,
                            // fisfwgw mapped advisor flag.
                            strSql1.Append("fzgdm,");
                            strSql2.Append("'" + st_EMPLOYEE_NO + "',");
                            strSql1.Append("fxm,");
                            strSql2.Append("'" + st_EMPLOYEE_NAME + "',");
                            strSql1.Append("fxb,");
                            strSql2.Append("'" + st_GENDER + "',");
                            strSql1.Append("fisfwgw,");
                            strSql2.Append("'" + st_IS_SERVICE_ADVISOR + "',");
                            strSql.Append("insert into " + PublicClass.strDBName + ".dbo.tb_zgxx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            SQLStringList.Add(strSql.ToString());
                        }
                        else
                        {
                            // Updates name, gender and advisor flag for an existing number. The
                            // embedded line breaks act only as whitespace inside the statement.
                            strSql = new StringBuilder();
                            strSql.Append("update " + PublicClass.strDBName + ".dbo.tb_zgxx set ");
                            strSql.Append("fxm='" + st_EMPLOYEE_NAME + "',");
                            strSql.Append("fxb='" + st_GENDER + "',");
                            strSql.Append("fisfwgw='" + st_IS_SERVICE_ADVISOR + "' \r\n");
                            strSql.Append("where fzgdm='" + st_EMPLOYEE_NO + "' \r\n");
                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // Only -1 from ExecuteSqlTran is reported as failure.
                if (DbHelperSQL.ExecuteSqlTran(SQLStringList, PublicClass.ConnectString) != -1)
                {
                    return true;
                }
                return false;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("获取职工信息数据  --AddZgxx", exception.ToString());
                return false;
            }
        }

        /// <summary>
        /// Looks up vehicle and owner records for a plate number and a VIN. Brand, series and model
        /// codes are turned into names, and each record is returned as one row with the local
        /// column names. Any exception, including a code with no matching name, makes the whole
        /// call return null without logging.
        /// </summary>
        public static DataTable GetCl(string strPzh, string strDph)
        {
            try
            {
                DataSet set = new DataSet();
                DataTable brandTable = new DataTable();
                DataTable seriesTable = new DataTable();
                DataTable modelTable = new DataTable();
                string sendDate = string.Empty;
                // A non-blank message from LoginSuccess means the login failed. This method checks
                // it again before its second request.
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取品牌车系车型信息登录失败：", loginMsg);
                    return null;
                }
                // Fetches the brand, series and model lists first, so that codes in the vehicle
                // records can be turned into Chinese names later in the loop.
                sendDate = PublicClass.SendAction("BrandSeriesModel_Para", "action=BrandSeriesModel_Para");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                // With XmlResolver set to null, the reader does not fetch external resources named
                // in the reply.
                reader.XmlResolver = null;
                set.ReadXml(reader);
                if (set != null)
                {
                    // If any of the three tables is missing from the reply, Tables[name] is null
                    // and Copy throws, so the method returns null.
                    brandTable = set.Tables["TM_BRAND"].Copy();
                    seriesTable = set.Tables["TM_SERIES"].Copy();
                    modelTable = set.Tables["TM_MODEL"].Copy();
                }
                StringBuilder query = new StringBuilder();
                // Sends only the plate and VIN filters and leaves every other parameter empty. Any
                // '&' is removed from both values so that a value cannot start a new parameter in
                // the query string.
                query.Append("action=Report_VehicleAndOwnerInfo");
                query.Append("&CREATE_BEGIN_DATE=");
                query.Append("&CREATE_END_DATE=");
                query.Append("&WRT_BEGIN_DATE=");
                query.Append("&WRT_END_DATE=");
                query.Append("&LICENSE=" + strPzh.Replace("&", ""));
                query.Append("&BRAND=");
                query.Append("&SERIES=");
                query.Append("&MODEL=");
                query.Append("&IS_COMPANY=");
                query.Append("&VIN=" + strDph.Replace("&", ""));
                query.Append("&OWNER_PROPERTY=");
                query.Append("&START_MILEAGE=");
                query.Append("&END_MILEAGE=");
                query.Append("&OWNER_NO=");
                query.Append("&STARTTIMESTART=");
                query.Append("&STARTTIMEEND=");
                query.Append("&VEHICLE_TYPE_CODE=");
                query.Append("&PROVINCE=");
                query.Append("&CITY=");
                query.Append("&ADDRESS=");
                query.Append("&BEGIN_INSURANCE_END_DATE=");
                query.Append("&END_INSURANCE_END_DATE=");
                // The result uses local column names. fclyt, femail, fcxmc and the three
                // CONTACTOR_ columns are always filled with empty strings by the loop below.
                DataTable result = new DataTable();
                result.Columns.Add("fyb");
                result.Columns.Add("fkhh");
                result.Columns.Add("fdph");
                result.Columns.Add("fpzh");
                result.Columns.Add("ffdjh");
                result.Columns.Add("flzrq");
                result.Columns.Add("fgcrq");
                result.Columns.Add("fclxz");
                result.Columns.Add("fbxdqsj");
                result.Columns.Add("fcllx");
                result.Columns.Add("fkhmc");
                result.Columns.Add("flxdh");
                result.Columns.Add("fmobile");
                result.Columns.Add("fsfzh");
                result.Columns.Add("flxdz");
                result.Columns.Add("flxr");
                result.Columns.Add("fcrmcxdl");
                result.Columns.Add("fpp");
                result.Columns.Add("fjlrq");
                result.Columns.Add("fclyt");
                result.Columns.Add("femail");
                result.Columns.Add("fcxmc");
                result.Columns.Add("CONTACTOR_PROVINCE");
                result.Columns.Add("CONTACTOR_CITY");
                result.Columns.Add("CONTACTOR_DISTRICT");
                sendDate = string.Empty;
                // Logs in again before the vehicle request, using its own failure message.
                loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取车辆信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("Report_VehicleAndOwnerInfo", query.ToString());
                // Reads the reply as fixed-width records. If GetDataTable returns null, the loop
                // below throws and the catch block returns null.
                DataTable dataTable = GetDataTable("TT_VEHICLE_OWNER", sendDate);
                string st_YB_CODE = string.Empty;
                string st_OWNER_NO = string.Empty;
                string st_VIN = string.Empty;
                string st_LICENSE = string.Empty;
                string st_ENGINE_NO = string.Empty;
                string st_WRT_BEGIN_DATE = string.Empty;
                string st_LICENSE_DATE = string.Empty;
                string st_VEHICLE_PROPERTY = string.Empty;
                string st_INSURANCE_END_DATE = string.Empty;
                string st_MODEL = string.Empty;
                string st_OWNER_NAME = string.Empty;
                string st_PHONE = string.Empty;
                string st_MOBILE = string.Empty;
                string st_OWNER_CREDIT = string.Empty;
                string st_ADDRESS = string.Empty;
                string st_CONTACTOR_NAME = string.Empty;
                string st_SERIES_NAME = string.Empty;
                string st_BRAND_NAME = string.Empty;
                string st_CREATE_DATE = string.Empty;
                string st_PROVINCE = "";
                string st_CITY = "";
                string st_DISTRICT = "";
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    st_YB_CODE = dataTable.Rows[i]["zip_code"] == null ? "" : dataTable.Rows[i]["zip_code"].ToString().Trim();
                    st_OWNER_NO = dataTable.Rows[i]["owner_no"] == null ? "" : dataTable.Rows[i]["owner_no"].ToString().Trim();
                    st_VIN = dataTable.Rows[i]["vin"] == null ? "" : dataTable.Rows[i]["vin"].ToString().Trim();
                    st_LICENSE = dataTable.Rows[i]["license"] == null ? "" : dataTable.Rows[i]["license"].ToString().Trim();
                    // When the plate is blank, the last seven characters of the VIN are used
                    // instead. For example, "ABCDEFGHIJ1234567" gives "1234567". A VIN shorter
                    // than seven characters is used whole.
                    if (st_LICENSE.Trim() == "")
                    {
                        if (st_VIN.Length >= 7)
                        {
                            st_LICENSE = st_VIN.Substring(st_VIN.Length - 7);
                        }
                        else
                        {
                            st_LICENSE = st_VIN;
                        }
                    }
                    st_ENGINE_NO = dataTable.Rows[i]["engine_no"] == null ? "" : dataTable.Rows[i]["engine_no"].ToString().Trim();
                    st_WRT_BEGIN_DATE = dataTable.Rows[i]["wrt_begin_date"] == null ? "" : dataTable.Rows[i]["wrt_begin_date"].ToString().Trim();
                    // Blank dates are replaced with "1900-01-01". The same is done for the
                    // license, insurance-end and creation dates below.
                    if (st_WRT_BEGIN_DATE == "")
                    {
                        st_WRT_BEGIN_DATE = "1900-01-01";
                    }
                    st_LICENSE_DATE = dataTable.Rows[i]["license_date"] == null ? "" : dataTable.Rows[i]["license_date"].ToString().Trim();
                    if (st_LICENSE_DATE == "")
                    {
                        st_LICENSE_DATE = "1900-01-01";
                    }
                    // Every returned record gets the same fixed vehicle property value, whatever
                    // the service sent.
                    st_VEHICLE_PROPERTY = "私家车";
                    st_INSURANCE_END_DATE = dataTable.Rows[i]["insurance_end_date"] == null ? "" : dataTable.Rows[i]["insurance_end_date"].ToString().Trim();
                    if (st_INSURANCE_END_DATE == "")
                    {
                        st_INSURANCE_END_DATE = "1900-01-01";
                    }
                    st_MODEL = dataTable.Rows[i]["model"] == null ? "" : dataTable.Rows[i]["model"].ToString().Trim();
                    if (!string.IsNullOrEmpty(st_MODEL))
                    {
                        // Replaces the model code with its CHINESE_NAME from TM_MODEL. If no row
                        // matches, indexing [0] on the empty result throws and the whole call
                        // returns null. The name ends up in fcllx.
                        st_MODEL = modelTable.Select("MODEL_CODE='" + st_MODEL + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    }
                    st_OWNER_NAME = dataTable.Rows[i]["owner_name"] == null ? "" : dataTable.Rows[i]["owner_name"].ToString().Trim();
                    st_PHONE = dataTable.Rows[i]["contactor_phone"] == null ? "" : dataTable.Rows[i]["contactor_phone"].ToString().Trim();
                    st_MOBILE = dataTable.Rows[i]["contactor_mobile"] == null ? "" : dataTable.Rows[i]["contactor_mobile"].ToString().Trim();
                    st_OWNER_CREDIT = dataTable.Rows[i]["owner_credit"] == null ? "" : dataTable.Rows[i]["owner_credit"].ToString().Trim();
                    st_ADDRESS = dataTable.Rows[i]["contactor_address"] == null ? "" : dataTable.Rows[i]["contactor_address"].ToString().Trim();
                    st_CONTACTOR_NAME = dataTable.Rows[i]["contactor_name"] == null ? "" : dataTable.Rows[i]["contactor_name"].ToString().Trim();
                    st_SERIES_NAME = dataTable.Rows[i]["series"] == null ? "" : dataTable.Rows[i]["series"].ToString().Trim();
                    if (!string.IsNullOrEmpty(st_SERIES_NAME))
                    {
                        // Series code is turned into a name in the same way, with the same
                        // all-or-nothing failure on an unknown code.
                        st_SERIES_NAME = seriesTable.Select("SERIES_CODE='" + st_SERIES_NAME + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    }
                    st_BRAND_NAME = dataTable.Rows[i]["brand"] == null ? "" : dataTable.Rows[i]["brand"].ToString().Trim();
                    if (!string.IsNullOrEmpty(st_BRAND_NAME))
                    {
                        // Brand code is turned into a name in the same way; it is written to fpp.
                        st_BRAND_NAME = brandTable.Select("BRAND_CODE='" + st_BRAND_NAME + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    }
                    st_CREATE_DATE = dataTable.Rows[i]["create_date"] == null ? "" : dataTable.Rows[i]["create_date"].ToString().Trim();
                    if (st_CREATE_DATE == "")
                    {
                        st_CREATE_DATE = "1900-01-01";
                    }
                    DataRow row = result.NewRow();
                    row["fyb"] = st_YB_CODE;
                    row["fkhh"] = st_OWNER_NO;
                    row["fdph"] = st_VIN;
                    row["fpzh"] = st_LICENSE;
                    row["ffdjh"] = st_ENGINE_NO;
                    row["flzrq"] = st_WRT_BEGIN_DATE;
                    row["fgcrq"] = st_LICENSE_DATE;
                    row["fclxz"] = st_VEHICLE_PROPERTY;
                    row["fbxdqsj"] = st_INSURANCE_END_DATE;
                    row["fcllx"] = st_MODEL;
                    row["fkhmc"] = st_OWNER_NAME;
                    row["flxdh"] = st_PHONE;
                    row["fmobile"] = st_MOBILE;
                    row["fsfzh"] = st_OWNER_CREDIT;
                    row["flxdz"] = st_ADDRESS;
                    row["flxr"] = st_CONTACTOR_NAME;
                    row["fcrmcxdl"] = st_SERIES_NAME;
                    row["fpp"] = st_BRAND_NAME;
                    row["fjlrq"] = st_CREATE_DATE;
                    row["fclyt"] = "";
                    row["femail"] = "";
                    row["fcxmc"] = "";
                    // Province, city and district keep their empty starting values for every row.
                    row["CONTACTOR_PROVINCE"] = st_PROVINCE;
                    row["CONTACTOR_CITY"] = st_CITY;
                    row["CONTACTOR_DISTRICT"] = st_DISTRICT;
                    result.Rows.Add(row);
                }
                return result;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Returns the text after the separator on the first line of a UTF-8 text file that starts
        /// with the given field name. Returns an empty string when the file is missing, no line
        /// matches, or anything throws.
        /// </summary>
        public static string GetFileText(string strFileUrl, string strFieldName, char charSplit)
        {
            string value = string.Empty;
            try
            {
                if (File.Exists(strFileUrl))
                {
                    StreamReader reader = new StreamReader(strFileUrl, Encoding.GetEncoding("utf-8"));
                    string line = reader.ReadLine();
                    while (line != null)
                    {
                        // This is a prefix test. Field name "Port" also matches a line such as
                        // "PortNo=9", so the first matching line in file order wins.
                        if (line.StartsWith(strFieldName))
                        {
                            // Only the second piece is returned. With '=' as separator, "Url=a=b"
                            // gives "a". A matching line without the separator throws on parts[1],
                            // and the empty value is returned.
                            string[] parts = line.Split(new char[] { charSplit });
                            value = parts[1];
                            break;
                        }
                        line = reader.ReadLine();
                    }
                    reader.Dispose();
                }
            }
            catch
            {
            }
            // Still empty unless a matching line was found and split.
            return value;
        }

        /// <summary>
        /// Queries settled repair orders between two balance dates, filtered by VIN and order
        /// number. Repair type codes become names, amounts are normalised, and the rows are
        /// returned with local column names. Any failure returns null.
        /// </summary>
        public static DataTable GetWts(string strJsrqBeg, string strJsrqEnd, string strDph, string strWtsh)
        {
            try
            {
                DataTable wxlx = new DataTable();
                // The repair type list is loaded first to translate codes later in the loop. If it
                // cannot be loaded, the method stops before logging in for the balance query.
                wxlx = GetWxlx();
                if (wxlx == null)
                {
                    return null;
                }
                StringBuilder builder = new StringBuilder();
                // This query string starts with "&action=", while the vehicle query in GetCl
                // starts with "action=". Each string is passed to SendAction unchanged.
                builder.Append("&action=Report_BalanceQuery");
                builder.Append("&BEGINBALANCE_TIME=" + strJsrqBeg + "");
                builder.Append("&BALANCE_TIME=" + strJsrqEnd + "");
                builder.Append("&REPAIR_TYPE=");
                builder.Append("&VIN=" + strDph + "");
                builder.Append("&LICENSE=");
                builder.Append("&RO_NO=" + strWtsh + "");
                builder.Append("&RO_TYPE=");
                builder.Append("&PAYOFF_TAG=");
                builder.Append("&OWNER_NO=");
                builder.Append("&BRAND=");
                builder.Append("&SERIES=");
                builder.Append("&MODEL=");
                builder.Append("&TYPE=2");
                builder.Append("&SERVICE_ADVISOR=");
                builder.Append("&INSURANCE=");
                DataTable result = new DataTable();
                result.Columns.Add("fpzh");
                result.Columns.Add("fwtsh");
                result.Columns.Add("fdph");
                result.Columns.Add("fsxr");
                result.Columns.Add("fxllx");
                result.Columns.Add("fwxflje");
                result.Columns.Add("fgsf");
                result.Columns.Add("fxse");
                result.Columns.Add("fzje");
                result.Columns.Add("fjsrq");
                result.Columns.Add("fjsdjh");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取结算委托书信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("Report_BalanceQuery", builder.ToString());
                // Parses the reply as fixed-width records under the TT_RO_BALNACED_ACCOUNTS
                // section of the definition file. The name must match that section header, apart
                // from letter case.
                DataTable dataTable = GetDataTable("TT_RO_BALNACED_ACCOUNTS", sendDate);
                string st_LICENSE = string.Empty;
                string st_RO_NO = string.Empty;
                string st_VIN = string.Empty;
                string st_OWNER_NAME = string.Empty;
                string st_REPAIR_TYPE = string.Empty;
                string st_REPAIR_PART_AMOUNT = string.Empty;
                string st_LABOUR_AMOUNT = string.Empty;
                string st_SALE_PART_AMOUNT = string.Empty;
                string st_TOTAL_AMOUNT = string.Empty;
                string st_BALANCE_TIME = string.Empty;
                string st_BALNCE_NO = string.Empty;
                for (int i = 0; i < dataTable.Rows.Count; i++)
                {
                    st_LICENSE = dataTable.Rows[i]["license"] == null ? "" : dataTable.Rows[i]["license"].ToString().Trim();
                    st_RO_NO = dataTable.Rows[i]["ro_No"] == null ? "" : dataTable.Rows[i]["ro_No"].ToString().Trim();
                    st_VIN = dataTable.Rows[i]["vin"] == null ? "" : dataTable.Rows[i]["vin"].ToString().Trim();
                    st_OWNER_NAME = dataTable.Rows[i]["owner_Name"] == null ? "" : dataTable.Rows[i]["owner_Name"].ToString().Trim();
                    st_REPAIR_TYPE = dataTable.Rows[i]["repair_Type"] == null ? "" : dataTable.Rows[i]["repair_Type"].ToString().Trim();
                    if (!string.IsNullOrEmpty(st_REPAIR_TYPE))
                    {
                        // A repair type code that is missing from the GetWxlx list makes [0]
                        // throw, so the whole call returns null.
                        st_REPAIR_TYPE = wxlx.Select("REPAIR_TYPE_CODE='" + st_REPAIR_TYPE + "'")[0]["REPAIR_TYPE_NAME"].ToString().Trim();
                    }
                    // Each amount goes through StringToDecimal with 2 and is then formatted with
                    // "F2". The "F2" format always gives two decimals, so a decimal 150 is written
                    // as "150.00".
                    st_REPAIR_PART_AMOUNT = PublicClass.StringToDecimal(dataTable.Rows[i]["repair_Part_Amount"] == null ? "" : dataTable.Rows[i]["repair_Part_Amount"].ToString().Trim(), 2).ToString("F2");
                    st_LABOUR_AMOUNT = PublicClass.StringToDecimal(dataTable.Rows[i]["labour_Amount"] == null ? "" : dataTable.Rows[i]["labour_Amount"].ToString().Trim(), 2).ToString("F2");
                    st_SALE_PART_AMOUNT = PublicClass.StringToDecimal(dataTable.Rows[i]["sale_Part_Amount"] == null ? "" : dataTable.Rows[i]["sale_Part_Amount"].ToString().Trim(), 2).ToString("F2");
                    st_TOTAL_AMOUNT = PublicClass.StringToDecimal(dataTable.Rows[i]["total_Amount"] == null ? "" : dataTable.Rows[i]["total_Amount"].ToString().Trim(), 2).ToString("F2");
                    // The balance time is copied as text, without the 1900-01-01 default used for
                    // dates in GetCl.
                    st_BALANCE_TIME = dataTable.Rows[i]["balance_Time"] == null ? "" : dataTable.Rows[i]["balance_Time"].ToString().Trim();
                    st_BALNCE_NO = dataTable.Rows[i]["balance_No"] == null ? "" : dataTable.Rows[i]["balance_No"].ToString().Trim();
                    DataRow row = result.NewRow();
                    row["fpzh"] = st_LICENSE;
                    row["fwtsh"] = st_RO_NO;
                    row["fdph"] = st_VIN;
                    row["fsxr"] = st_OWNER_NAME;
                    row["fxllx"] = st_REPAIR_TYPE;
                    row["fwxflje"] = st_REPAIR_PART_AMOUNT;
                    row["fgsf"] = st_LABOUR_AMOUNT;
                    row["fxse"] = st_SALE_PART_AMOUNT;
                    row["fzje"] = st_TOTAL_AMOUNT;
                    row["fjsrq"] = st_BALANCE_TIME;
                    row["fjsdjh"] = st_BALNCE_NO;
                    result.Rows.Add(row);
                }
                return result;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Fetches the labour lines of one settlement, given its balance number. Each line becomes
        /// one row of price, hours and amount. Returns null if login fails or anything throws.
        /// </summary>
        public static DataTable GetXlgw(string strJsdh)
        {
            try
            {
                StringBuilder builder = new StringBuilder();
                // GetXlpj sends the same request; each call sends it again rather than sharing one
                // reply.
                builder.Append("&action=Settlement_NegFareQueryDetail");
                builder.Append("&BALANCE_NO=" + strJsdh);
                builder.Append("&ALL_PLANT=N");
                DataSet set = new DataSet();
                DataTable result = new DataTable();
                result.Columns.Add("fsel");
                result.Columns.Add("fgwh");
                result.Columns.Add("fgwmc");
                result.Columns.Add("fgsdj");
                result.Columns.Add("fxlgs");
                result.Columns.Add("fzqgsf");
                result.Columns.Add("fzhgsf");
                result.Columns.Add("fxllxdm");
                result.Columns.Add("fxllx");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取结算修理工位信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("Settlement_NegFareQueryDetail", builder.ToString());
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                // Every row gets fsel "True". The repair type code and name stay empty for all
                // rows.
                string st_SEL = "True";
                string st_LABOUR_CODE = string.Empty;
                string st_LABOUR_NAME = string.Empty;
                string st_ITEM_PRICE = string.Empty;
                string st_LABOUR_HOUR = string.Empty;
                string st_LABOUR_AMOUNT = string.Empty;
                string st_LABOUR_AMOUNT1 = string.Empty;
                string st_REPAIR_TYPE_CODE = "";
                string st_REPAIR_TYPE = "";
                // If the reply has no TT_BALANCE_LABOUR table, Tables returns null and the loop
                // throws, so null is returned. An existing table with no rows gives an empty
                // result that still has its columns.
                for (int i = 0; i < set.Tables["TT_BALANCE_LABOUR"].Rows.Count; i++)
                {
                    st_LABOUR_CODE = set.Tables["TT_BALANCE_LABOUR"].Rows[i]["SGM_LABOUR_CODE"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["SGM_LABOUR_CODE"].ToString().Trim();
                    st_LABOUR_NAME = set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LOCAL_LABOUR_NAME"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LOCAL_LABOUR_NAME"].ToString().Trim();
                    st_ITEM_PRICE = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_LABOUR"].Rows[i]["ITEM_PRICE"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["ITEM_PRICE"].ToString().Trim(), 2).ToString("F2");
                    st_LABOUR_HOUR = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_LABOUR"].Rows[i]["STD_LABOUR_HOUR"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["STD_LABOUR_HOUR"].ToString().Trim(), 2).ToString("F2");
                    st_LABOUR_AMOUNT = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LABOUR_AMOUNT"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LABOUR_AMOUNT"].ToString().Trim(), 2).ToString("F2");
                    // Reads LABOUR_AMOUNT a second time, so fzqgsf and fzhgsf always hold the same
                    // value.
                    st_LABOUR_AMOUNT1 = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LABOUR_AMOUNT"] == null ? "" : set.Tables["TT_BALANCE_LABOUR"].Rows[i]["LABOUR_AMOUNT"].ToString().Trim(), 2).ToString("F2");
                    DataRow row = result.NewRow();
                    row["fsel"] = st_SEL;
                    row["fgwh"] = st_LABOUR_CODE;
                    row["fgwmc"] = st_LABOUR_NAME;
                    row["fgsdj"] = st_ITEM_PRICE;
                    row["fxlgs"] = st_LABOUR_HOUR;
                    row["fzqgsf"] = st_LABOUR_AMOUNT;
                    row["fzhgsf"] = st_LABOUR_AMOUNT1;
                    row["fxllxdm"] = st_REPAIR_TYPE_CODE;
                    row["fxllx"] = st_REPAIR_TYPE;
                    result.Rows.Add(row);
                }
                return result;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Fetches the parts lines of one settlement from the same Settlement_NegFareQueryDetail
        /// reply that GetXlgw reads. Each part becomes a row with storage, part number, quantity,
        /// price and amount.
        /// </summary>
        public static DataTable GetXlpj(string strJsdh)
        {
            try
            {
                StringBuilder builder = new StringBuilder();
                builder.Append("&action=Settlement_NegFareQueryDetail");
                builder.Append("&BALANCE_NO=" + strJsdh);
                builder.Append("&ALL_PLANT=N");
                DataSet set = new DataSet();
                DataTable result = new DataTable();
                result.Columns.Add("fsel");
                result.Columns.Add("fckdm");
                result.Columns.Add("fpjdm");
                result.Columns.Add("fpjmc");
                result.Columns.Add("fsl");
                result.Columns.Add("fdj");
                result.Columns.Add("fjehj");
                result.Columns.Add("fzhje");
                result.Columns.Add("fxllx");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取结算修理工位信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("Settlement_NegFareQueryDetail", builder.ToString());
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                // Reply XML is loaded without an external resolver, as in the other XML readers.
                set.ReadXml(reader);
                string st_SEL = "True";
                string st_STORAGE_CODE = string.Empty;
                string st_PART_NO = string.Empty;
                string st_PART_NAME = string.Empty;
                string st_PART_QUANTITY = string.Empty;
                string st_PART_SALE_PRICE = string.Empty;
                string st_PART_SALE_AMOUNT = string.Empty;
                string st_PART_SALE_AMOUNT1 = string.Empty;
                string st_REPAIR_TYPE = "";
                // A reply without TT_BALANCE_REPAIR_PARTS makes this line throw, and the catch
                // block returns null.
                for (int i = 0; i < set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows.Count; i++)
                {
                    st_STORAGE_CODE = set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["STORAGE_CODE"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["STORAGE_CODE"].ToString().Trim();
                    st_PART_NO = set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_NO"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_NO"].ToString().Trim();
                    st_PART_NAME = set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_NAME"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_NAME"].ToString().Trim();
                    st_PART_QUANTITY = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_QUANTITY"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_QUANTITY"].ToString().Trim(), 2).ToString("F2");
                    st_PART_SALE_PRICE = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_PRICE"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_PRICE"].ToString().Trim(), 2).ToString("F2");
                    st_PART_SALE_AMOUNT = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_AMOUNT"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_AMOUNT"].ToString().Trim(), 2).ToString("F2");
                    // Reads PART_SALE_AMOUNT again, so fjehj and fzhje always hold the same value.
                    // fxllx stays empty.
                    st_PART_SALE_AMOUNT1 = PublicClass.StringToDecimal(set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_AMOUNT"] == null ? "" : set.Tables["TT_BALANCE_REPAIR_PARTS"].Rows[i]["PART_SALE_AMOUNT"].ToString().Trim(), 2).ToString("F2");
                    DataRow row = result.NewRow();
                    row["fsel"] = st_SEL;
                    row["fckdm"] = st_STORAGE_CODE;
                    row["fpjdm"] = st_PART_NO;
                    row["fpjmc"] = st_PART_NAME;
                    row["fsl"] = st_PART_QUANTITY;
                    row["fdj"] = st_PART_SALE_PRICE;
                    row["fjehj"] = st_PART_SALE_AMOUNT;
                    row["fzhje"] = st_PART_SALE_AMOUNT1;
                    row["fxllx"] = st_REPAIR_TYPE;
                    result.Rows.Add(row);
                }
                return result;
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Turns a fixed-width reply into a DataTable. Field names and byte widths come from the
        /// [table] section of Sys\DataDefine.dat under the application folder. Returns null, with a
        /// log entry, when parsing throws.
        /// </summary>
        private static DataTable GetDataTable(string table, string strContent)
        {
            DataTable result = new DataTable();
            bool inSection = false;
            string line = string.Empty;
            int recordWidth = 0;
            string content = string.Empty;
            string record = string.Empty;
            try
            {
                StringBuilder builder = new StringBuilder();
                ArrayList fieldDefs = new ArrayList();
                // When the definition file is missing, no columns or widths are loaded. Each
                // record then spans only the table name plus two bytes, and the rows have no
                // fields.
                if (File.Exists(Application.StartupPath + @"\Sys\DataDefine.dat"))
                {
                    // The definition file is read as GBK, while the reply bytes below are handled
                    // as UTF-8.
                    StreamReader reader = new StreamReader(Application.StartupPath + @"\Sys\DataDefine.dat", Encoding.GetEncoding("GBK"));
                    line = reader.ReadLine();
                    while (line != null)
                    {
                        // Inside the section, each non-blank line has the form name=width. It adds
                        // a column with that name and adds the width to recordWidth.
                        if (inSection && (line.Trim() != ""))
                        {
                            // The width is parsed as Int16. A non-numeric width, or a line without
                            // '=', throws and ends in the catch block.
                            recordWidth += Convert.ToInt16(line.Split(new char[] { '=' })[1]);
                            result.Columns.Add(line.Split(new char[] { '=' })[0].ToString().Trim());
                            fieldDefs.Add(line);
                            // builder is only checked below to see whether any field of the
                            // section has been read yet.
                            builder.AppendLine("[" + line.Split(new char[] { '=' })[0].ToString().Trim() + "] [varchar](" + line.Split(new char[] { '=' })[1].ToString().Trim() + ") not null default(''),");
                        }
                        // The section header is matched without regard to case or surrounding
                        // spaces. The header line itself never counts as a field, because
                        // inSection is set only after the field test.
                        if (line.ToUpper().ToString().Trim() == ("[" + table.ToUpper().ToString().Trim() + "]"))
                        {
                            inSection = true;
                        }
                        line = reader.ReadLine();
                        // The next line ends the section when it contains '[' and is not exactly
                        // "[table]". This end test is case-sensitive, unlike the header match
                        // above.
                        if ((line != null) && (line != ("[" + table + "]")) && line.Contains("["))
                        {
                            inSection = false;
                        }
                        // Stops reading once the section has ended after at least one field;
                        // sections before the wanted one are passed over.
                        if (!inSection && (builder.ToString().Trim() != ""))
                        {
                            break;
                        }
                    }
                    reader.Dispose();
                }
                ArrayList records = new ArrayList();
                // The first eight characters of the reply are skipped before the records are
                // split. A reply shorter than eight characters throws here and returns null.
                content = strContent.Substring(8);
                byte[] bytes = Encoding.GetEncoding("utf-8").GetBytes(content);
                // Each record spans the field widths, plus the table name, plus two bytes, and any
                // leftover partial record is dropped. For example, fields of 100 bytes under the
                // 16-character name TT_VEHICLE_OWNER give 118-byte records, so 250 bytes yield 2
                // records.
                for (int i = 0; i < bytes.Length / ((recordWidth + table.Trim().Length) + 2); i++)
                {
                    record = Encoding.GetEncoding("utf-8").GetString(bytes, i * ((recordWidth + table.Trim().Length) + 2), (recordWidth + table.Trim().Length) + 2);
                    records.Add(record);
                }
                string rowText = "";
                int fieldWidth = 0;
                int startIndex = 0;
                for (int j = 0; j < records.Count; j++)
                {
                    startIndex = 0;
                    // Removes the table name, which sits between two NUL characters, leaving only
                    // the field bytes.
                    rowText = records[j].ToString().Replace("\0" + table.Trim() + "\0", "");
                    byte[] rowBytes = Encoding.GetEncoding("utf-8").GetBytes(rowText);
                    DataRow row = result.NewRow();
                    for (int k = 0; k < fieldDefs.Count; k++)
                    {
                        fieldWidth = Convert.ToInt16(fieldDefs[k].ToString().Split(new char[] { '=' })[1]);
                        // Fields are cut by byte width in definition order, trimmed, and any
                        // apostrophe is removed. With widths 10 and 20, field 0 takes bytes 0 to 9
                        // and field 1 takes bytes 10 to 29.
                        row[k] = Encoding.GetEncoding("utf-8").GetString(rowBytes, startIndex, fieldWidth).ToString().Trim().Replace("'", "");
                        startIndex += fieldWidth;
                    }
                    result.Rows.Add(row);
                }
                return result;
            }
            catch (Exception exception)
            {
                // Logs the table name with the exception text and returns null, so callers stop
                // when they use the result.
                PubConstant.WriteErrorTextNew("创建表失败: " + table, exception.ToString().Trim());
                return null;
            }
        }

        /// <summary>
        /// Returns one row per TM_BRAND entry, with BRAND_CODE and its CHINESE_NAME as BRAND_NAME.
        /// It does not merge duplicate names; AddPp handles repeats.
        /// </summary>
        public static DataTable GetPp()
        {
            try
            {
                DataSet set = new DataSet();
                DataTable table = new DataTable();
                table.Columns.Add("BRAND_CODE");
                table.Columns.Add("BRAND_NAME");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取品牌信息登录失败：", loginMsg);
                    return null;
                }
                // GetCl, GetCllx and GetCx send this same BrandSeriesModel_Para action. Each call
                // sends its own request.
                sendDate = PublicClass.SendAction("BrandSeriesModel_Para", "action=BrandSeriesModel_Para");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                // A reply without TM_BRAND throws here, and the error is logged before null is
                // returned.
                for (int i = 0; i < set.Tables["TM_BRAND"].Rows.Count; i++)
                {
                    DataRow row = table.NewRow();
                    row["BRAND_CODE"] = set.Tables["TM_BRAND"].Rows[i]["BRAND_CODE"].ToString().Trim();
                    row["BRAND_NAME"] = set.Tables["TM_BRAND"].Rows[i]["CHINESE_NAME"].ToString().Trim();
                    table.Rows.Add(row);
                }
                return table;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("获取品牌信息", exception.ToString());
                return null;
            }
        }

        /// <summary>
        /// Builds one row per distinct model name and series name from the TM_MODEL, TM_SERIES and
        /// TM_BRAND tables. Each row carries the model code and the resolved brand name. Any failed
        /// lookup returns null after logging.
        /// </summary>
        public static DataTable GetCllx()
        {
            try
            {
                DataSet set = new DataSet();
                DataTable table = new DataTable();
                table.Columns.Add("MODEL_CODE");
                table.Columns.Add("MODEL_NAME");
                table.Columns.Add("SERIES_NAME");
                table.Columns.Add("BRAND_NAME");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取车辆类型信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("BrandSeriesModel_Para", "action=BrandSeriesModel_Para");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                string st_MODEL_CODE = string.Empty;
                string st_MODEL_NAME = string.Empty;
                string st_SERIES_NAME = string.Empty;
                string st_BRAND_CODE = string.Empty;
                string st_BRAND_NAME = string.Empty;
                for (int i = 0; i < set.Tables["TM_MODEL"].Rows.Count; i++)
                {
                    st_MODEL_CODE = set.Tables["TM_MODEL"].Rows[i]["MODEL_CODE"].ToString().Trim();
                    st_MODEL_NAME = set.Tables["TM_MODEL"].Rows[i]["CHINESE_NAME"].ToString().Trim();
                    // Finds the series name by the SERIES_CODE of the model row. A model whose
                    // series code has no match makes [0] throw and ends the whole call.
                    st_SERIES_NAME = set.Tables["TM_SERIES"].Select("SERIES_CODE='" + set.Tables["TM_MODEL"].Rows[i]["SERIES_CODE"].ToString().Trim() + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    // Gets the brand code back through the series name, so when several series
                    // share a name, the first one found supplies the brand.
                    st_BRAND_CODE = set.Tables["TM_SERIES"].Select("CHINESE_NAME='" + st_SERIES_NAME + "'")[0]["BRAND_CODE"].ToString().Trim();
                    st_BRAND_NAME = set.Tables["TM_BRAND"].Select("BRAND_CODE='" + st_BRAND_CODE + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    string[] filterParts = new string[] { "MODEL_NAME='", st_MODEL_NAME, "' and SERIES_NAME='", st_SERIES_NAME, "'" };
                    // Keeps only the first model seen for each model name and series name pair. A
                    // later model with a different code but the same names is dropped.
                    if (table.Select(string.Concat(filterParts)).Length <= 0)
                    {
                        DataRow row = table.NewRow();
                        row["MODEL_CODE"] = st_MODEL_CODE;
                        row["MODEL_NAME"] = st_MODEL_NAME;
                        row["SERIES_NAME"] = st_SERIES_NAME;
                        row["BRAND_NAME"] = st_BRAND_NAME;
                        table.Rows.Add(row);
                    }
                }
                return table;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("获取车辆类型表数据   --GetCllx", exception.ToString());
                return null;
            }
        }

        /// <summary>
        /// Builds one row per distinct series name and brand name from TM_SERIES, turning each
        /// series' BRAND_CODE into the brand's CHINESE_NAME.
        /// </summary>
        public static DataTable GetCx()
        {
            try
            {
                DataSet set = new DataSet();
                DataTable table = new DataTable();
                table.Columns.Add("SERIES_CODE");
                table.Columns.Add("SERIES_NAME");
                table.Columns.Add("BRAND_NAME");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取车系信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("BrandSeriesModel_Para", "action=BrandSeriesModel_Para");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                string st_SERIES_CODE = string.Empty;
                string st_SERIES_NAME = string.Empty;
                string st_BRAND_NAME = string.Empty;
                int index = 0;
                while (index < set.Tables["TM_SERIES"].Rows.Count)
                {
                    st_SERIES_CODE = set.Tables["TM_SERIES"].Rows[index]["SERIES_CODE"].ToString().Trim();
                    st_SERIES_NAME = set.Tables["TM_SERIES"].Rows[index]["CHINESE_NAME"].ToString().Trim();
                    // A series whose BRAND_CODE has no TM_BRAND match makes [0] throw; the error
                    // is logged and null is returned.
                    st_BRAND_NAME = set.Tables["TM_BRAND"].Select("BRAND_CODE='" + set.Tables["TM_SERIES"].Rows[index]["BRAND_CODE"].ToString().Trim() + "'")[0]["CHINESE_NAME"].ToString().Trim();
                    string[] filterParts = new string[] { "SERIES_NAME='", st_SERIES_NAME, "' and BRAND_NAME='", st_BRAND_NAME, "'" };
                    // Keeps the first series code for each series name and brand name pair. The
                    // same series name under two brands gives two rows.
                    if (table.Select(string.Concat(filterParts)).Length <= 0)
                    {
                        DataRow row = table.NewRow();
                        row["SERIES_CODE"] = st_SERIES_CODE;
                        row["SERIES_NAME"] = st_SERIES_NAME;
                        row["BRAND_NAME"] = st_BRAND_NAME;
                        table.Rows.Add(row);
                    }
                    index++;
                }
                return table;
            }
            catch (Exception exception)
            {
                PubConstant.WriteErrorTextNew("获取车系表数据   --GetCx", exception.ToString());
                return null;
            }
        }

        /// <summary>
        /// Returns the repair type codes and names from the Repair_Type_Query action, one row per
        /// distinct code. AddWxlx uses it to store names, and GetWts uses it to translate codes.
        /// </summary>
        public static DataTable GetWxlx()
        {
            try
            {
                DataSet set = new DataSet();
                DataTable table = new DataTable();
                table.Columns.Add("REPAIR_TYPE_CODE");
                table.Columns.Add("REPAIR_TYPE_NAME");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取维修类型信息登录失败：", loginMsg);
                    return null;
                }
                // The only parameters sent are the action name and IS_DIMISSION=0.
                sendDate = PublicClass.SendAction("Repair_Type_Query", "action=Repair_Type_Query&IS_DIMISSION=0");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                string st_REPAIR_TYPE_CODE = string.Empty;
                string st_REPAIR_TYPE_NAME = string.Empty;
                for (int i = 0; i < set.Tables["TM_REPAIR_TYPE"].Rows.Count; i++)
                {
                    st_REPAIR_TYPE_CODE = set.Tables["TM_REPAIR_TYPE"].Rows[i]["REPAIR_TYPE_CODE"].ToString().Trim();
                    st_REPAIR_TYPE_NAME = set.Tables["TM_REPAIR_TYPE"].Rows[i]["REPAIR_TYPE_NAME"].ToString().Trim();
                    // Keeps the first name seen for each repair type code.
                    if (table.Select("REPAIR_TYPE_CODE='" + st_REPAIR_TYPE_CODE + "'").Length <= 0)
                    {
                        DataRow row = table.NewRow();
                        row["REPAIR_TYPE_CODE"] = st_REPAIR_TYPE_CODE;
                        row["REPAIR_TYPE_NAME"] = st_REPAIR_TYPE_NAME;
                        table.Rows.Add(row);
                    }
                }
                return table;
            }
            catch
            {
                // Unlike the other fetch methods, this catch block does not log; callers only see
                // null.
                return null;
            }
        }

        /// <summary>
        /// Returns employees from the Employee_Query action with advisor flag, name, number and
        /// gender, one row per distinct employee number. A failure is logged and null is returned.
        /// </summary>
        public static DataTable GetZgxx()
        {
            try
            {
                DataSet set = new DataSet();
                DataTable table = new DataTable();
                table.Columns.Add("IS_SERVICE_ADVISOR");
                table.Columns.Add("EMPLOYEE_NAME");
                table.Columns.Add("EMPLOYEE_NO");
                table.Columns.Add("GENDER");
                string sendDate = string.Empty;
                string loginMsg = PublicClass.LoginSuccess();
                if (loginMsg.Trim() != "")
                {
                    PubConstant.WriteErrorTextNew("获取职工信息登录失败：", loginMsg);
                    return null;
                }
                sendDate = PublicClass.SendAction("Employee_Query", "action=Employee_Query&IS_DIMISSION=0");
                XmlTextReader reader = new XmlTextReader(new StringReader(sendDate));
                reader.XmlResolver = null;
                set.ReadXml(reader);
                string st_IS_SERVICE_ADVISOR = string.Empty;
                string st_EMPLOYEE_NAME = string.Empty;
                string st_EMPLOYEE_NO = string.Empty;
                string st_GENDER = string.Empty;
                for (int i = 0; i < set.Tables["TM_EMPLOYEE"].Rows.Count; i++)
                {
                    // Turns the literal text "null" into an empty string for each of the four
                    // fields. Any other text, including blanks, is kept after trimming.
                    st_IS_SERVICE_ADVISOR = set.Tables["TM_EMPLOYEE"].Rows[i]["IS_SERVICE_ADVISOR"].ToString().Trim() == "null" ? "" : set.Tables["TM_EMPLOYEE"].Rows[i]["IS_SERVICE_ADVISOR"].ToString().Trim();
                    st_EMPLOYEE_NAME = set.Tables["TM_EMPLOYEE"].Rows[i]["EMPLOYEE_NAME"].ToString().Trim() == "null" ? "" : set.Tables["TM_EMPLOYEE"].Rows[i]["EMPLOYEE_NAME"].ToString().Trim();
                    st_EMPLOYEE_NO = set.Tables["TM_EMPLOYEE"].Rows[i]["EMPLOYEE_NO"].ToString().Trim() == "null" ? "" : set.Tables["TM_EMPLOYEE"].Rows[i]["EMPLOYEE_NO"].ToString().Trim();
                    st_GENDER = set.Tables["TM_EMPLOYEE"].Rows[i]["GENDER"].ToString().Trim() == "null" ? "" : set.Tables["TM_EMPLOYEE"].Rows[i]["GENDER"].ToString().Trim();
                    // Keeps only the first row for each employee number. All employees with an
                    // empty or "null" number collapse into a single row with an empty number,
                    // which AddZgxx then skips.
                    if (table.Select("EMPLOYEE_NO='" + st_EMPLOYEE_NO + "'").Length <= 0)
                    {
                        DataRow row = table.NewRow();
                        row["IS_SERVICE_ADVISOR"] = st_IS_SERVICE_ADVISOR;
                        row["EMPLOYEE_NAME"] = st_EMPLOYEE_NAME;
                        row["EMPLOYEE_NO"] = st_EMPLOYEE_NO;
                        row["GENDER"] = st_GENDER;
                        table.Rows.Add(row);
                    }
                }
                return table;
            }
            catch (Exception exception)
            {
                // The exception text goes into both the label and the detail of the log entry.
                PubConstant.WriteErrorTextNew("获取职工信息数据失败  --GetZgxx " + exception.ToString(), exception.ToString());
                return null;
            }
        }
    }
}
