/*
 * Reads the connection settings for a second SQL Server database (the DMS/Crs side) from the club
 * database's tb_ywcs table, then copies reference data and runs lookups against it. Every public
 * entry point first calls IsConnection_DMS, which builds and tests that connection, opens
 * frmRegisterDMS when the test fails, and stores the result in PublicClass.DMSConnectString. The
 * Add methods read a source table from the DMS connection. They build a batch of insert or update
 * statements aimed at str_SvwName.dbo tables on strConn and run that batch through
 * DbHelperSQL.ExecuteSqlTran. GetCl and GetWts only read from the DMS side. All state lives in
 * static fields, so strConn and str_SvwName must be set by a first IsConnection_DMS call before
 * the other methods can work.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace Crs
{
    /// <summary>
    /// All members are static, so the connection fields and SQL builders keep their values between
    /// calls and are shared by every method here.
    /// </summary>
    public class CrsCls
    {

        /// <summary>
        /// Holds the batch of statements for the current Add call; each Add method replaces it with
        /// a new list before filling it.
        /// </summary>
        private static List<string> SQLStringList = new List<string>();
        /// <summary>
        /// These shared builders are reassigned by most methods before use. A value left in them
        /// from an earlier call is never read as the start of a new statement.
        /// </summary>
        private static StringBuilder strSql;
        private static StringBuilder strSql1;
        private static StringBuilder strSql2;
        /// <summary>
        /// Connection string of the club database, where tb_ywcs and the target tables live.
        /// IsConnection_DMS overwrites it on every call.
        /// </summary>
        public static string strConn = string.Empty;
        /// <summary>
        /// Database name spliced into three-part names such as name.dbo.tb_ywcs. Statements can
        /// therefore run on strConn while addressing that database explicitly.
        /// </summary>
        public static string str_SvwName = string.Empty;

        /// <summary>
        /// 转义SQL字符串中的单引号
        /// </summary>
        private static string EscapeSql(string value)
        {
            // Doubles each single quote so a value stays inside its SQL string literal, e.g.
            // O'Neil becomes O''Neil. Null passes through as null.
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// 判断对方DMS是否可以连接 
        /// </summary>
        /// <param name="conn">会员系统（Club）的数据库连接串</param>
        /// <param name="svwname">会员系统的名称</param>
        public static bool IsConnection_DMS(string conn, string svwname)
        {
            // The parameters are copied into the static fields first, because GetConnectString_DMS
            // takes no arguments and reads str_SvwName and strConn directly.
            strConn = conn;
            str_SvwName = svwname;
            string str = GetConnectString_DMS();
            // When the built connection string is empty, the registration dialog opens with no
            // preset values. The dialog's isSuccess flag alone decides the result.
            if (string.IsNullOrEmpty(str))
            {
                MessageBox.Show("请注册Crs数据库！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                frmRegisterDMS frm = new frmRegisterDMS();
                frm.ShowDialog();
                frm.Dispose();
                if (!frm.isSuccess)
                {
                    MessageBox.Show("注册Crs失败,会员系统无法和Crs对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    return false;
                }
                else
                {
                    return true;
                }
            }
            else
            {
                try
                {
                    // A round-trip SELECT GETDATE() serves as the connectivity test. A null result
                    // is handled like a failed connection and reopens the dialog with the current
                    // club connection and name.
                    if (DBUtility.DbHelperSQL.GetSingle("SELECT GETDATE()", str) == null)
                    {
                        MessageBox.Show("注册Crs失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        frmRegisterDMS frm = new frmRegisterDMS(strConn, str_SvwName);
                        frm.ShowDialog();
                        frm.Dispose();
                        if (!frm.isSuccess)
                        {
                            MessageBox.Show("注册Crs失败,会员系统无法和Crs对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                            return false;
                        }
                    }
                    // The settings are read again from tb_ywcs because the dialog may have changed
                    // them. The string that passed the test is not reused directly.
                    PublicClass.DMSConnectString = GetConnectString_DMS();
                }
                catch (System.Exception ex)
                {
                    // An exception from the test query is logged and leads to the same dialog.
                    // Only a failed dialog returns false; otherwise the settings are reread and
                    // the method falls through to true.
                    MessageBox.Show("注册Crs失败,请确认数据库信息是否正确! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    DBUtility.PubConstant.WriteErrorTextNew("注册Crs失败,请确认数据库信息是否正确", ex.ToString());
                    frmRegisterDMS frm = new frmRegisterDMS(strConn, str_SvwName);
                    frm.ShowDialog();
                    frm.Dispose();
                    if (!frm.isSuccess)
                    {
                        MessageBox.Show("注册Crs失败,会员系统无法和Crs对接! ", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                        return false;
                    }
                    PublicClass.DMSConnectString = GetConnectString_DMS();
                }
            }
            return true;
        }
        /// <summary>
        /// 获得数据集连接字符串
        /// </summary>
        public static string GetConnectString_DMS()
        {
            // Builds the DMS connection string from four tb_ywcs rows keyed by fcsmc: user name,
            // password, server address and database name. Each key is read with a with(nolock)
            // select on strConn.
            SqlConnectionStringBuilder scsb = new SqlConnectionStringBuilder();
            string sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='Crs用户名'";
            DataSet ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count == 0)
            {
                // A missing key row is inserted with an empty fcsvalue and fcstype CLUB, and the
                // matching builder property is set to empty. A second call will then find the row.
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','Crs用户名','','Crs系统的用户名')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                scsb.UserID = "";
            }
            else
            {
                // Only the first matching row is used, and its value is trimmed of surrounding
                // whitespace.
                scsb.UserID = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='Crs密码'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','Crs密码','','Crs系统的密码')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                scsb.Password = "";
            }
            else
            {
                scsb.Password = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='Crs服务器地址'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count == 0)
            {
                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','Crs服务器地址','','Crs系统的服务器地址')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                scsb.DataSource = "";
            }
            else
            {
                scsb.DataSource = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            sql = "select * from " + str_SvwName + ".dbo.tb_ywcs with(nolock) where fcsmc='Crs数据库名称'";
            ds = DBUtility.DbHelperSQL.Query(sql, strConn);
            if (ds.Tables[0].Rows.Count == 0)
            {

                sql = "insert into " + str_SvwName + ".dbo.tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('CLUB','Crs数据库名称','','Crs系统的数据库名称')";
                DBUtility.DbHelperSQL.ExecuteSql(sql, strConn);
                scsb.InitialCatalog = "";
            }
            else
            {
                scsb.InitialCatalog = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
            }
            // Returns the assembled string from UserID, Password, DataSource and InitialCatalog.
            // It is not tested here; IsConnection_DMS does that.
            return scsb.ConnectionString;
        }

        #region 品牌处理

        /// <summary>
        /// Returns a constant brand value rather than data from Bas048. Top 1 yields one row when
        /// Bas048 has any rows and none when it is empty. Any failure returns null.
        /// </summary>
        public static DataTable GetPp()
        {
            try
            {
                string strSql = "select top 1 '无品牌' as pp from Bas048 ";
                return DBUtility.DbHelperSQL.Query(strSql, PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入品牌表
        /// </summary>
        public static bool AddPp()
        {
            // Every Add method repeats the connection check with the stored fields, which may open
            // the registration dialog again.
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable dtSy = GetPp();
            if (dtSy == null)
            {
                return false;
            }
            // Each string- or object-typed column value is passed through StringHelper.ChkSQL and
            // written back into the row. This happens before the values are spliced into statement
            // text.
            foreach (DataRow row in dtSy.Rows)
            {
                //过滤字符
                for (int i = 0; i < row.ItemArray.Length; i++)
                {
                    if (dtSy.Columns[i].DataType == Type.GetType("System.String") || dtSy.Columns[i].DataType == Type.GetType("System.Object"))
                    {
                        row[i] = StringHelper.ChkSQL(row[i].ToString());
                    }
                }
            }
            try
            {
                // A new list per call keeps statements from an earlier Add method out of this
                // batch.
                SQLStringList = new List<string>();
                string fpp = string.Empty;
                for (int i = 0; i < dtSy.Rows.Count; i++)
                {
                    // Empty names are skipped, so no statement is built for them.
                    fpp = dtSy.Rows[i]["pp"] == null ? "" : dtSy.Rows[i]["pp"].ToString();
                    if (!string.IsNullOrEmpty(fpp))
                    {
                        strSql = new StringBuilder();
                        // The existence check runs against the club table before any queued insert
                        // executes. A name that appears twice in the source therefore produces two
                        // inserts in one batch.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_carpp with(nolock) where fpp='" + fpp + "'");
                        // Exists takes no connection argument, so the helper's static
                        // connectionString is pointed at the club database immediately before the
                        // check.
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            // Column names and quoted values are gathered with a trailing comma
                            // each, and Remove(Length - 1) drops the last one. For example, "fpp,"
                            // and "'X'," become "insert into name.dbo.tb_carpp(fpp) values ('X')".
                            strSql1.Append("fpp,");
                            strSql2.Append("'" + fpp + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_carpp(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
                            SQLStringList.Add(strSql.ToString());
                        }
                    }
                }
                // The whole batch runs in one ExecuteSqlTran call on strConn. A return of -1 is
                // treated as failure and becomes false; any other return is success.
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (System.Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入品牌数据  --AddPp", ex.ToString());
                return false;
            }
        }

        #endregion

        #region 车型大类

        /// <summary>
        /// 获取车型大类表
        /// </summary>
        public static DataTable GetCx()
        {
            try
            {
                strSql = new StringBuilder();
                // Reads car category ids and names from the DMS side. Only B_nm is used when
                // copying.
                strSql.Append("select B_id,B_nm from Bas048 with(nolock) \r\n");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车型大类表
        /// </summary>
        public static bool AddCx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable dtSy = GetCx();
            if (dtSy == null)
            {
                return false;
            }
            foreach (DataRow row in dtSy.Rows)
            {
                //过滤字符
                for (int i = 0; i < row.ItemArray.Length; i++)
                {
                    if (dtSy.Columns[i].DataType == Type.GetType("System.String") || dtSy.Columns[i].DataType == Type.GetType("System.Object"))
                    {
                        row[i] = StringHelper.ChkSQL(row[i].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string fcxdl = string.Empty;
                for (int i = 0; i < dtSy.Rows.Count; i++)
                {
                    // B_nm is both the existence key and the inserted value in tb_crmcxdl.
                    fcxdl = dtSy.Rows[i]["B_nm"] == null ? "" : dtSy.Rows[i]["B_nm"].ToString();
                    if (!string.IsNullOrEmpty(fcxdl))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_crmcxdl with(nolock) where fcxdl='" + fcxdl + "'");
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            // Every new category row gets the same fixed brand literal that GetPp
                            // returns, so categories line up with the single brand AddPp creates.
                            strSql1.Append("fpp,");
                            strSql2.Append("'无品牌',");
                            strSql1.Append("fcxdl,");
                            strSql2.Append("'" + fcxdl + "',");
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
                if (DBUtility.DbHelperSQL.ExecuteSqlTran(SQLStringList, strConn) == -1)
                {
                    return false;
                }
                return true;
            }
            catch (System.Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入车型大类数据  --AddCx", ex.ToString());
                return false;
            }
        }

        #endregion

        #region 车辆类型

        /// <summary>
        /// 获取车辆类型表
        /// </summary>
        public static DataTable GetCllx()
        {
            try
            {
                strSql = new StringBuilder();
                // Reads vehicle type names together with the category name of each type row.
                strSql.Append("select a.T_nm,a.B_nm from bas049 a with(nolock) \r\n");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入车辆类型表
        /// </summary>
        public static bool AddCllx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable dtSy = GetCllx();
            if (dtSy == null)
            {
                return false;
            }
            foreach (DataRow row in dtSy.Rows)
            {
                //过滤字符
                for (int i = 0; i < row.ItemArray.Length; i++)
                {
                    if (dtSy.Columns[i].DataType == Type.GetType("System.String") || dtSy.Columns[i].DataType == Type.GetType("System.Object"))
                    {
                        row[i] = StringHelper.ChkSQL(row[i].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string fcrmcxdl = string.Empty;
                string fcllx = string.Empty;
                for (int i = 0; i < dtSy.Rows.Count; i++)
                {
                    fcrmcxdl = dtSy.Rows[i]["B_nm"] == null ? "" : dtSy.Rows[i]["B_nm"].ToString();
                    fcllx = dtSy.Rows[i]["T_nm"] == null ? "" : dtSy.Rows[i]["T_nm"].ToString();
                    // Only a non-empty type name is required. An empty category name is still
                    // written as an empty string.
                    if (!string.IsNullOrEmpty(fcllx))
                    {
                        strSql = new StringBuilder();
                        // Types are matched on fcllx alone, so an existing row is updated in place
                        // and a new one is inserted.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_cllx with(nolock) where fcllx='" + fcllx + "'");
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fcrmcxdl,");
                            strSql2.Append("'" + fcrmcxdl + "',");
                            strSql1.Append("fcllx,");
                            strSql2.Append("'" + fcllx + "',");

                            // fcxmc receives the same value as fcllx, so both columns hold the
                            // type name.
                            strSql1.Append("fcxmc,");
                            strSql2.Append("'" + fcllx + "',");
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
                            // For an existing type, the category and fcxmc are overwritten with
                            // the current source values. This keeps tb_cllx in step with bas049 on
                            // every run.
                            strSql = new StringBuilder();
                            strSql.Append("update " + str_SvwName + ".dbo.tb_cllx set ");
                            strSql.Append("fcrmcxdl='" + fcrmcxdl + "',");
                            strSql.Append("fcxmc='" + fcllx + "'");
                            strSql.Append(" where fcllx='" + fcllx + "'");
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
            catch (System.Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入车辆类型表数据   --AddCllx", ex.ToString());
                return false;
            }
        }
        #endregion

        #region 维修类型

        /// <summary>
        /// 获取维修类型表
        /// </summary>
        public static DataTable GetWxlx()
        {
            try
            {
                strSql = new StringBuilder();
                // Reads repair type names. Each distinct non-empty SP_Type becomes one tb_xllx
                // row.
                strSql.Append("select SP_Type from Bas027 with(nolock) \r\n");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 插入维修类型表
        /// </summary>
        public static bool AddWxlx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            DataTable dtSy = GetWxlx();
            if (dtSy == null)
            {
                return false;
            }
            foreach (DataRow row in dtSy.Rows)
            {
                //过滤字符
                for (int i = 0; i < row.ItemArray.Length; i++)
                {
                    if (dtSy.Columns[i].DataType == Type.GetType("System.String") || dtSy.Columns[i].DataType == Type.GetType("System.Object"))
                    {
                        row[i] = StringHelper.ChkSQL(row[i].ToString());
                    }
                }
            }
            try
            {
                SQLStringList = new List<string>();
                string fxllx = string.Empty;
                for (int i = 0; i < dtSy.Rows.Count; i++)
                {
                    fxllx = dtSy.Rows[i]["SP_Type"] == null ? "" : dtSy.Rows[i]["SP_Type"].ToString();
                    if (!string.IsNullOrEmpty(fxllx))
                    {
                        strSql = new StringBuilder();
                        // Existence is checked by name, so rerunning this method adds only names
                        // not yet present.
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_xllx with(nolock) where fxllx='" + fxllx + "'");
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fxllx,");
                            strSql2.Append("'" + fxllx + "',");
                            strSql.Append("insert into " + str_SvwName + ".dbo.tb_xllx(");
                            strSql.Append(strSql1.ToString().Remove(strSql1.Length - 1));
                            strSql.Append(")");
                            strSql.Append(" values (");
                            strSql.Append(strSql2.ToString().Remove(strSql2.Length - 1));
                            strSql.Append(")");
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
            catch (System.Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("插入维修类型数据  --AddWxlx", ex.ToString());
                return false;
            }
        }

        #endregion

        #region 职工信息

        /// <summary>
        /// 获取职工信息
        /// </summary>
        public static DataTable GetZgxx()
        {
            try
            {
                strSql = new StringBuilder();
                // Reads employee id, name and gender from the DMS side. Failures are logged
                // together with the SQL text before null is returned.
                strSql.Append("select a.E_id,a.E_nm,a.E_se from Bas008 a");
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch (Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("获取职工信息数据失败  --GetZgxx sql:" + strSql.ToString(), ex.ToString());
                return null;
            }
        }

        /// <summary>
        /// 插入职工信息表
        /// </summary>
        public static bool AddZgxx()
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return false;
            }
            try
            {
                // Here the source read and the sanitization sit inside the try, so an exception in
                // either is logged under this method's message and returns false.
                DataTable dtSy = GetZgxx();
                if (dtSy == null)
                {
                    return false;
                }
                foreach (DataRow row in dtSy.Rows)
                {
                    //过滤字符
                    for (int i = 0; i < row.ItemArray.Length; i++)
                    {
                        if (dtSy.Columns[i].DataType == Type.GetType("System.String") || dtSy.Columns[i].DataType == Type.GetType("System.Object"))
                        {
                            row[i] = StringHelper.ChkSQL(row[i].ToString());
                        }
                    }
                }
                SQLStringList = new List<string>();
                string fzgdm = string.Empty;
                string fxm = string.Empty;
                string fxb = string.Empty;
                for (int i = 0; i < dtSy.Rows.Count; i++)
                {
                    fzgdm = dtSy.Rows[i]["E_id"] == null ? "" : dtSy.Rows[i]["E_id"].ToString();
                    fxm = dtSy.Rows[i]["E_nm"] == null ? "" : dtSy.Rows[i]["E_nm"].ToString();
                    fxb = dtSy.Rows[i]["E_se"] == null ? "" : dtSy.Rows[i]["E_se"].ToString();
                    // The two recognised gender values map to T and F; the unknown value and any
                    // other text map to an empty string.
                    switch (fxb)
                    {
                        case "男":
                            fxb = "T";
                            break;
                        case "女":
                            fxb = "F";
                            break;
                        case "未知":
                            fxb = "";
                            break;
                        default:
                            fxb = "";
                            break;
                    }
                    // The employee id is the key: rows without one are skipped, and existing ids
                    // are found by fzgdm.
                    if (!string.IsNullOrEmpty(fzgdm))
                    {
                        strSql = new StringBuilder();
                        strSql.Append("select count(1) from " + str_SvwName + ".dbo.tb_zgxx with(nolock) where fzgdm='" + fzgdm + "'");
                        DBUtility.DbHelperSQL.connectionString = strConn;
                        if (!DBUtility.DbHelperSQL.Exists(strSql.ToString()))
                        {
                            strSql = new StringBuilder();
                            strSql1 = new StringBuilder();
                            strSql2 = new StringBuilder();
                            strSql1.Append("fzgdm,");
                            strSql2.Append("'" + fzgdm + "',");
                            strSql1.Append("fxm,");
                            strSql2.Append("'" + fxm + "',");
                            strSql1.Append("fxb,");
                            strSql2.Append("'" + fxb + "',");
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
                            // For an existing employee only fxm is refreshed. The mapped gender is
                            // written only when the row is first inserted.
                            strSql = new StringBuilder();
                            strSql.Append("update " + str_SvwName + ".dbo.tb_zgxx set ");
                            strSql.Append("fxm='" + fxm + "'");
                            strSql.Append("where fzgdm='" + fzgdm + "'");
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
            catch (System.Exception ex)
            {
                DBUtility.PubConstant.WriteErrorTextNew("获取职工信息数据  --AddZgxx", ex.ToString());
                return false;
            }
        }

        #endregion

        /// <summary>
        /// 查询车辆资料
        /// </summary>
        public static DataTable GetCl(string strPzh, string strDph, string strKhmc)
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }
            try
            {
                // Returns vehicle, owner and type details with column aliases matching the club
                // side's field names. Many columns are fixed empty strings, and the brand is
                // always the fixed brand literal.
                strSql = new StringBuilder();
                strSql.Append("select a.c_zip as fyb,'' as fkhh,isnull(a.C_dp,'') as fdph, \r\n");
                // When C_id has three or fewer characters, the plate is taken as 7 characters
                // starting at position 11 of C_dp. For example, C_id "AB" yields C_dp characters
                // 11 to 17, while C_id "ABCD" is returned unchanged.
                strSql.Append("case when len(isnull(a.C_id,''))<=3 then substring(isnull(a.C_dp,''),11,7) else isnull(a.C_id,'') end as fpzh, \r\n");
                strSql.Append("isnull(a.E_nm,'') as ffdjh,isnull(a.C_BuyDate,'') as flzrq,'' as fgcrq,'' as fclxz,'' as fbxdqsj, \r\n");
                strSql.Append("isnull(c.T_nm,'') as fcllx,isnull(d.C_sn,'') as fkhmc,isnull(d.C_te,'') as flxdh,isnull(d.C_pc,'') as fmobile, \r\n");
                strSql.Append("'' as fsfzh,d.C_Address as flxdz,d.C_lm as flxr,b.B_nm as fcrmcxdl,'无品牌' as fpp, \r\n");
                strSql.Append("isnull(a.JdDate,'') as fjlrq, '' as fclyt,'' as femail, \r\n");
                strSql.Append("c.T_nm as fcxmc,'' as CONTACTOR_PROVINCE,'' as CONTACTOR_CITY,'' as CONTACTOR_DISTRICT \r\n");
                strSql.Append("from Bas013 a \r\n");
                // Left joins keep vehicles with no matching category, type or owner row, so the
                // owner and category columns can be null.
                strSql.Append("left join Bas048 b on a.B_id= b.B_id \r\n");
                strSql.Append("left join Bas049 c ON a.T_id= c.T_id \r\n");
                strSql.Append("left Join Bas011 d ON a.C_ci= d.C_id  \r\n");
                // "where 1=1" lets each optional filter start with "and", whichever of them are
                // present.
                strSql.Append("where 1=1 \r\n");

                if (!string.IsNullOrEmpty(strPzh))
                {
                    // Each non-empty argument adds a contains-match on its column after quote
                    // escaping. With all three empty, every vehicle is returned.
                    strSql.Append("and a.C_id like '%" + EscapeSql(strPzh) + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strDph))
                {
                    strSql.Append("and a.C_dp like '%" + EscapeSql(strDph) + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strKhmc))
                {
                    strSql.Append("and d.C_sn like '%" + EscapeSql(strKhmc) + "%' \r\n");
                }
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// 查询车辆资料
        /// </summary>
        public static DataTable GetCl(string strPzh)
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }
            try
            {
                strSql = new StringBuilder();
                strSql.Append("select top 1 a.c_zip as fyb,'' as fkhh,isnull(a.C_dp,'') as fdph, \r\n");
                strSql.Append("case when len(isnull(a.C_id,''))<=3 then substring(isnull(a.C_dp,''),11,7) else isnull(a.C_id,'') end as fpzh, \r\n");
                strSql.Append("isnull(a.E_nm,'') as ffdjh,isnull(a.C_BuyDate,'') as flzrq,'' as fgcrq,'' as fclxz,'' as fbxdqsj, \r\n");
                strSql.Append("isnull(c.T_nm,'') as fcllx,isnull(d.C_sn,'') as fkhmc,isnull(d.C_te,'') as flxdh,isnull(d.C_pc,'') as fmobile, \r\n");
                strSql.Append("'' as fsfzh,d.C_Address as flxdz,d.C_lm as flxr,b.B_nm as fcrmcxdl,'无品牌' as fpp, \r\n");
                strSql.Append("isnull(a.JdDate,'') as fjlrq, '' as fclyt,'' as femail, \r\n");
                strSql.Append("c.T_nm as fcxmc,'' as CONTACTOR_PROVINCE,'' as CONTACTOR_CITY,'' as CONTACTOR_DISTRICT \r\n");
                strSql.Append("from Bas013 a \r\n");
                strSql.Append("left join Bas048 b on a.B_id= b.B_id \r\n");
                strSql.Append("left join Bas049 c ON a.T_id= c.T_id \r\n");
                strSql.Append("left Join Bas011 d ON a.C_ci= d.C_id  \r\n");
                // This overload matches the derived plate expression exactly and takes the first
                // row. A vehicle whose short C_id is replaced by part of C_dp is found by that
                // derived value.
                strSql.Append("where case when len(isnull(a.C_id,''))<=3 then substring(isnull(a.C_dp,''),11,7) else isnull(a.C_id,'') end = '" + EscapeSql(strPzh) + "' \r\n");

                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                // Any failure, including a broken DMS query, returns null without logging, so
                // callers must check for null.
                return null;
            }
        }

        /// <summary>
        /// 查询工单
        /// </summary>
        public static DataTable GetWts(string strPzh, string strXlrqBeg, string strXlrqEnd, string strWtsh, string strSxr, string strIsWjs)
        {
            if (!IsConnection_DMS(strConn, str_SvwName))
            {
                return null;
            }
            try
            {
                strSql = new StringBuilder();
                // Returns work orders for one vehicle, joined to the vehicle row for C_dp and to
                // the employee row for the reception name.
                strSql.Append("select isnull(a.C_cp,'') as fpzh,isnull(a.C_id,'') as fwtsh,isnull(b.C_dp,'') as fdph,isnull(a.C_Kh,'') as fsxr, \r\n");
                strSql.Append("isnull(a.Ac_EL,'') as fxllx,isnull(a.C_XsJe,0.00) as fwxflje,isnull(a.C_JsGs,0.00) as fgsf,0.00 as fxse, \r\n");
                // The total is the sum of both amounts with nulls counted as 0, e.g. C_XsJe 100.00
                // and a null C_JsGs give 100.00.
                strSql.Append("isnull(a.C_XsJe,0.00)+isnull(a.C_JsGs,0.00) as fzje,isnull(a.C_JsRq,'') as fjsrq,isnull(a.C_jc,'') as fxlrq,isnull(c.E_nm,'') as fywjd, \r\n");
                // c_jsqk 0 is labelled as in repair; 1 and every other value share the settled
                // label.
                strSql.Append("case when a.c_jsqk=0 then '在修' when a.c_jsqk=1 then '结算' else '结算' end as fwtszt \r\n");
                strSql.Append("from PlaF_001a a \r\n");
                strSql.Append("left join Bas013 b ON a.C_cp=b.C_id \r\n");
                strSql.Append("left join Bas008 c ON a.E_id=c.E_id \r\n");
                strSql.Append("where 1=1 \r\n");
                // The plate filter is always applied as an exact match, so an empty plate only
                // matches orders whose C_cp is empty.
                strSql.Append("and a.C_cp='" + EscapeSql(strPzh) + "' \r\n");
                if (!string.IsNullOrEmpty(strXlrqBeg))
                {
                    // The start date is inclusive and the end date exclusive. Both are compared
                    // against C_jc in the form the caller passes them.
                    strSql.Append("and a.C_jc>='" + EscapeSql(strXlrqBeg) + "' \r\n");
                }
                if (!string.IsNullOrEmpty(strXlrqEnd))
                {
                    strSql.Append("and a.C_jc<'" + EscapeSql(strXlrqEnd) + "' \r\n");
                }
                if (!string.IsNullOrEmpty(strWtsh))
                {
                    strSql.Append("and a.C_id like '%" + EscapeSql(strWtsh) + "%' \r\n");
                }
                if (!string.IsNullOrEmpty(strSxr))
                {
                    strSql.Append("and a.C_Kh like '%" + EscapeSql(strSxr) + "%' \r\n");
                }
                // Only the exact value "T" keeps orders with c_jsqk 0. Any other value, including
                // null, limits the result to orders whose c_jsqk is not 0.
                if (strIsWjs != "T")
                {
                    strSql.Append("and a.c_jsqk !=0 \r\n");
                }
                return DBUtility.DbHelperSQL.Query(strSql.ToString(), PublicClass.DMSConnectString).Tables[0];
            }
            catch
            {
                // As in GetCl, an exception is swallowed and null is returned with no log entry.
                return null;
            }
        }

    }
}
