/*
 * Sends form-encoded POST requests to one of two HTTP endpoints named in Sys\setting.ini, and
 * builds a login round trip on top of that from credentials stored in the tb_ywcs parameter table.
 * SendAction reloads the URLs on every call. It picks the text endpoint when the action name
 * appears in Sys\DataDefine.dat and the XML endpoint otherwise, percent-encodes double-byte GBK
 * characters, and returns the UTF-8 response body, or an empty string on failure. LoginSuccess
 * reads its three credential rows through DbHelperSQL, so ConnectString and strDBName must be set
 * before it runs. One static CookieContainer is attached to every request, so cookies returned by
 * one response are sent with later requests.
 */
using System;
using System.Data;
using System.IO;
using System.Net;
using System.Text;
using System.Web;
using System.Xml;
using System.Windows.Forms;
using DBUtility;

namespace VALRABEX
{
    public static class PublicClass
    {
        /// <summary>
        /// Endpoint taken from the "HttpSvr2=" line, used for actions listed in DataDefine.dat; it
        /// keeps its previous value when setting.ini or that line is missing.
        /// </summary>
        private static string strTxtURL;
        /// <summary>
        /// Endpoint taken from the "HttpSvr=" line, used for every action not found in
        /// DataDefine.dat.
        /// </summary>
        private static string strXMLURL;

        /// <summary>
        ///  发送请求方法
        /// </summary>
        /// <param name="strAction">请求的ACTION</param> 
        /// <param name="strPara">请求的参数</param> 
        /// <returns>请求结果的XML字符串</returns> 
        public static string SendAction(string strAction, string strPara)
        {
            // Re-reading on each call means edits to setting.ini take effect without a restart; if
            // no URL was ever read, WebRequest.Create receives null, throws, and the catch below
            // returns "".
            GetURL();//获取URL

            try
            {
                string strAnalysisURL;
                // ExistAction only tests whether "action=" occurs in DataDefine.dat; a missing
                // file selects the XML endpoint.
                if (ExistAction(strAction))
                {
                    //使用文本解析
                    strAnalysisURL = strTxtURL;
                }
                else
                {
                    //微软解析
                    strAnalysisURL = strXMLURL;
                }

                HttpWebRequest request = WebRequest.Create(strAnalysisURL) as HttpWebRequest;
                HttpWebResponse response = null;
                StreamReader sr = null;
                Stream resStream = null;
                request.Method = "POST";
                request.ContentType = "application/x-www-form-urlencoded";
                // The shared static container lets cookies set by the login response travel with
                // later actions.
                request.CookieContainer = cookieContainer;

                //发送POST数据 
                string data = strPara.Replace("\r\n", "&");
                // Parameters arrive one per line, so "a=1\r\nb=2\r\n" becomes "a=1&b=2&" and then
                // "a=1&b=2"; TrimEnd strips every trailing '&', not just one.
                if (data.EndsWith("&"))
                {
                    data = data.TrimEnd('&');
                }
                // Only characters that take two bytes in GBK are escaped, so ASCII text and %XX
                // escapes already made by the caller pass through unchanged.
                data = ConvertPostDate(data);
                System.Text.Encoding encoding = System.Text.Encoding.GetEncoding("GBK");
                byte[] buffer = encoding.GetBytes(data);
                // ContentLength must be the byte count of the GBK body, not the character count of
                // the string.
                request.ContentLength = buffer.Length;
                Stream stream = request.GetRequestStream();

                // The body has to be written and the stream closed before GetResponse sends the
                // request.
                stream.Write(buffer, 0, buffer.Length);
                stream.Close();

                // The reply is decoded as UTF-8 even though the request body is GBK.
                System.Text.Encoding encode = System.Text.Encoding.GetEncoding("utf-8");
                response = request.GetResponse() as HttpWebResponse;
                resStream = response.GetResponseStream();
                sr = new StreamReader(resStream, encode);
                string StrResult = sr.ReadToEnd();
                response.Close();

                return StrResult;
            }
            catch (Exception exp)
            {
                // Network errors, non-success HTTP statuses (GetResponse throws WebException) and
                // missing configuration all end here; callers treat "" as failure.
                PubConstant.WriteErrorTextNew("对应的ACTION返回值失败: " + strAction + "\r\n", exp.ToString().Trim());
                return "";
            }
        }

        /// <summary>
        /// Fills strXMLURL and strTxtURL from setting.ini; if a key appears on several lines, the
        /// last one wins.
        /// </summary>
        private static void GetURL()
        {
            try
            {
                //获取URL地址 
                StringBuilder builder = new StringBuilder();
                if (File.Exists(Application.StartupPath + "\\Sys\\setting.ini"))
                {
                    StreamReader sr = new StreamReader(Application.StartupPath + "\\Sys\\setting.ini", Encoding.GetEncoding("utf-8"));
                    string line = sr.ReadLine();

                    string[] strArrayLine;
                    while (line != null)
                    {
                        if (line.StartsWith("HttpSvr="))
                        {
                            strArrayLine = line.Split('=');
                            strXMLURL = strArrayLine[1];
                        }
                        if (line.StartsWith("HttpSvr2="))
                        {
                            strArrayLine = line.Split('=');
                            strTxtURL = strArrayLine[1];
                        }
                        line = sr.ReadLine();
                    }
                    sr.Dispose();
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("获取URL地址错误   --GetURL", ex.ToString());
            }
        }

        /// <summary>
        /// Returns the text after the first '=' on the first line of Analysis\filename, or "" when
        /// the file is missing or empty. A first line without '=' makes index 1 throw, and that
        /// exception is not caught here.
        /// </summary>
        private static string ReadAction(string filename)
        {
            string strAction = "";

            StringBuilder builder = new StringBuilder();
            if (File.Exists(Application.StartupPath + "\\Analysis\\" + filename))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + "\\Analysis\\" + filename, Encoding.GetEncoding("utf-8"));
                strAction = sr.ReadLine();
                sr.Dispose();
            }
            if (strAction == null)
            {
                strAction = "";
            }
            else
            {
                string[] strArrayLine = strAction.Split('=');
                strAction = strArrayLine[1];
            }
            return strAction;
        }

        /// <summary>
        /// Reports whether any line of DataDefine.dat contains "action=". The match is a substring
        /// test, so a line such as "xloginASC=1" also counts for "loginASC".
        /// </summary>
        private static bool ExistAction(string action)
        {
            bool anResult = false;

            StringBuilder builder = new StringBuilder();
            if (File.Exists(Application.StartupPath + "\\Sys\\DataDefine.dat"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + "\\Sys\\DataDefine.dat", Encoding.GetEncoding("utf-8"));
                string line = sr.ReadLine();

                while (line != null)
                {
                    if (line.Contains(action + "="))
                    {
                        anResult = true;
                        return anResult;
                    }
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }
            return anResult;
        }

        /// <summary>
        /// Escapes each character on its own: when its GBK encoding is two bytes, each byte becomes
        /// %XX in upper-case hex, so bytes 0xB0 0xA1 give "%B0%A1"; one-byte characters are
        /// appended as they are.
        /// </summary>
        private static string ConvertPostDate(string postdata)
        {
            int len;
            string sqldata = "";
            string postEcodeData = "";

            len = postdata.Length;
            for (int i = 0; i < len; i++)
            {
                postEcodeData = postdata.Substring(i, 1);
                byte[] data = Encoding.GetEncoding("GBK").GetBytes(postEcodeData);
                if (data.Length == 2)
                {
                    byte[] buffer = data;
                    foreach (byte subBuffer in buffer)
                    {
                        sqldata = sqldata + "%" + string.Format("{0:X2}", subBuffer);
                    }
                }
                else
                {
                    sqldata = sqldata + postEcodeData;
                }
            }
            return sqldata;
        }
        private static CookieContainer cookieContainer = new CookieContainer();

        #region"开始部分"
        /// <summary>
        /// Must be set before LoginSuccess or frmRegisterDMS runs; the form refuses to load while
        /// it is blank.
        /// </summary>
        public static string ConnectString = string.Empty;
        /// <summary>
        /// Prefixed to table names as "&lt;db&gt;.dbo.tb_ywcs" in every query built here and in the
        /// form.
        /// </summary>
        public static string strDBName = string.Empty;
        private static string strFileType = string.Empty;
        public static string strCmpno = string.Empty;
        public static string strSstno = string.Empty;
        #endregion

        #region"登陆DMS系统"

        /// <summary>
        /// 登陆DMS系统
        /// </summary>
        /// <returns></returns>
        public static string LoginSuccess()
        {
            // Returns "" when the server accepts the stored credentials; every other outcome
            // returns a message for the user.
            try
            {
                StringBuilder builder = new StringBuilder();
                string resultCode = string.Empty;//结果代码
                string strUserName = string.Empty;//用户名
                string strPassword = string.Empty;//密码
                string strSSTNO = "";//网点编码
                // Each credential is a tb_ywcs row found by its fcsmc name, with the value held in
                // fcsvalue.
                string sql = "select * from " + strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS用户名' ";
                DataSet ds_Select = DbHelperSQL.Query(sql, ConnectString);
                string sql1 = "select * from " + strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS密码' ";
                DataSet ds1_Select = DbHelperSQL.Query(sql1, ConnectString);
                string sql2 = "select * from " + strDBName + ".dbo.tb_ywcs with(nolock) where fcsmc='DMS站编号' ";
                DataSet ds2_Select = DbHelperSQL.Query(sql2, ConnectString);
                // If any query returns null the three values stay empty, and the empty checks
                // below return the failure message.
                if (ds_Select != null && ds1_Select != null && ds2_Select != null)
                {
                    // A missing row gives a different prompt from a row that exists but holds an
                    // empty value.
                    if (ds_Select.Tables[0].Rows.Count <= 0 || ds1_Select.Tables[0].Rows.Count <= 0 || ds2_Select.Tables[0].Rows.Count <= 0)
                    {
                        return "请注册DMS系统";
                    }
                    strUserName = ds_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                    strPassword = ds1_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                    strSSTNO = ds2_Select.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                }
                //'用户名或者密码为空
                if (strUserName == "")
                {
                    return "登录失败,请注册DMS系统";
                }//'用户名或者密码为空
                if (strPassword == "")
                {
                    return "登录失败,请注册DMS系统";
                }
                if (strSSTNO == "")
                {
                    return "登录失败,请注册DMS系统";
                }
                builder.Append("action=loginASC&");
                // Username and password are URL-encoded in GBK here; the resulting ASCII escapes
                // pass through ConvertPostDate untouched. factoryid is not encoded here, so any
                // double-byte characters in it are escaped later by ConvertPostDate.
                builder.Append("username=" + HttpUtility.UrlEncode(strUserName, Encoding.GetEncoding("GBK")) + "&");
                builder.Append("password=" + HttpUtility.UrlEncode(strPassword, Encoding.GetEncoding("GBK")) + "&");
                builder.Append("factoryid=" + strSSTNO);

                string strXml = string.Empty;

                // The first argument only picks the endpoint through DataDefine.dat; the server
                // sees the action from the "action=" field in the body.
                strXml = SendAction("loginASC", builder.ToString());
                if (strXml.Trim() == "")
                {
                    return "登录失败";
                }
                XmlDocument doc = new XmlDocument();
                // A null resolver stops LoadXml from fetching external DTDs or entities named in
                // the reply.
                doc.XmlResolver = null;
                doc.LoadXml(strXml);
                // The reply must have a <response> root with a <result> child; a missing node or
                // malformed XML throws, and the catch returns "登录失败".
                resultCode = doc.SelectSingleNode("response/result").InnerText;
                // "success" is compared after trimming and without regard to case.
                if (resultCode.ToLower().Trim() == "success")
                {
                    return "";
                }
                else
                {
                    // Known server error codes are turned into specific messages; if the errorcode
                    // node is absent, the exception ends in the catch below.
                    resultCode = doc.SelectSingleNode("response/errorcode").InnerText == null ? "" : doc.SelectSingleNode("response/errorcode").InnerText.Trim();
                    if (resultCode == "-6002")
                    {
                        return "登录失败,用户或密码为空,请注册DMS";
                    }
                    if (resultCode == "-6003")
                    {
                        return "登录失败,用户不存在,请重新注册DMS";
                    }
                    if (resultCode == "-6004")
                    {
                        return "登录失败,用户不可用,请重新注册DMS";
                    }
                    if (resultCode == "-6005")
                    {
                        return "登录失败,用户密码错误,请重新注册DMS";
                    }
                    if (resultCode == "-6006")
                    {
                        return "登录失败,服务不存在";
                    }
                    if (resultCode == "-6007")
                    {
                        return "登录失败,没有验证";
                    }

                    if (resultCode == "-6007")
                    {
                        return "登录失败,设置Session出错";
                    }
                    // Any code not listed above gets the generic failure text.
                    return "登录失败";
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("登录对应的ACTION返回值失败", ex.ToString().Trim());
                return "登录失败";
            }
        }
        #endregion

        #region"公共方法"

        /// <summary>
        /// Strips single quotes rather than doubling them, so "O'Neil" becomes "ONeil"; null
        /// becomes "".
        /// </summary>
        public static string ChkSQL(string str)
        {
            return str == null ? "" : str.Replace("'", "");
        }

        /// <summary>
        /// 字符串转金额
        /// </summary>
        /// <param name="num"></param>
        /// <param name="len"></param>
        /// <returns></returns>
        public static decimal StringToDecimal(string num,int len) 
        {
            decimal rtnValue=0;
            try
            {
                // decimal.Round defaults to banker's rounding, so ("2.345", 2) gives 2.34 and
                // ("2.355", 2) gives 2.36. Parsing follows the current culture, and
                // Convert.ToDecimal maps a null string to 0.
                rtnValue = decimal.Round(Convert.ToDecimal(num), len);
            }
            catch
            {
               
            }
            // Non-numeric text, overflow or a len outside 0 to 28 throws; the empty catch swallows
            // it, so the method returns 0.
            return rtnValue;
        }
        #endregion
    }
}
