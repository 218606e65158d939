/*
 * Builds SMS text from templates, validates input, and sends messages or queries the account
 * balance through an HTTP API that takes form posts and answers in XML. ReplaceContent fills
 * placeholders, and CheckSmsData uses CheckRegData to validate numbers and text. send_single and
 * send_Batch split comma-separated phone lists into groups with GetSmsArrayByMobile, post each
 * group through submit, and read the error code from each XML reply. GetBalance calls submit with
 * no method and maps the reply's code to a balance or a negative code plus a message. The static
 * sn and password are sent with every request, so they must be set before any call.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;
using System.Net;
using System.IO;
using System.Xml;
using System.Windows.Forms;
using System.Data;
using System.Configuration;
using DBUtility;
namespace SendMessage
{
    public class SendMessage
    {
        /// <summary>
        /// Sent by submit as the username and password form fields on every request; as static
        /// fields they are shared by the whole process.
        /// </summary>
        public static string sn = "";
        public static string password = "";
        /// <param name="rq">日期</param>
        /// <param name="jxs">经销商</param>
        /// <param name="ljxf">累计消费</param>
        /// <param name="csjf">车损积分</param>
        /// <param name="ljjf">累计积分</param>
        /// <param name="yk">余款</param>
        /// <param name="sjk">收据款</param>
        /// <param name="sxjf">剩余积分</param>
        public static string ReplaceContent(string dxlb, string Content, string rq, string jxs, string ljxf, string csjf, string ljjf, string yk,
                                                               string sjk, string sxjf)
        {
            string strDate = string.Empty;
           

            string strContent = string.Empty;

            if (!string.IsNullOrEmpty(rq))
            {
                // Convert.ToDateTime throws if rq does not parse as a date; the date is shown in
                // the current culture's long date pattern ('D'), the first of the returned
                // strings.
                strDate =Convert.ToDateTime(rq).GetDateTimeFormats('D')[0];
            }
            // Placeholders are replaced one after another, and a null argument removes its
            // placeholder. The last Replace turns every ASCII comma into a full-width comma,
            // including commas inside substituted values, so the result never contains the
            // separator GetSmsArrayByMobile splits on. A null Content throws.
            strContent = Content.Replace("%rq%", strDate).Replace("%jxs%", jxs).Replace("%ljxf%", ljxf).Replace("%csjf%", csjf).Replace("%ljjf%", ljjf).Replace("%yk%", yk).Replace("%sjk%", sjk).Replace("%sxjf%", sxjf).Replace(",", "，");
            return strContent;

        }

        private string mobile = "";
        private string cont = "";
        private string strUrl = "http://sms2.eachwe.com/api.php";

        /// <summary>
         /// 单人发送
         /// </summary>
        public static string send_single(string fssjhm, string content)
        {
            //一次最多发送的条数
            int maxCount = 10000;

            // Holds the code from the latest reply and is what the method returns, so with several
            // groups only the last group's code survives; with no groups it stays empty.
            string strError = string.Empty;
            //发送短信
            try
            {
                //对发送短信的手机进行分组，每组10000条，进行发送
                List<string> lstPhoneByGroup = GetSmsArrayByMobile(fssjhm, maxCount);


                string strRetrun = string.Empty;

                if (lstPhoneByGroup.Count > 0)
                {

                    for (int i = 0; i < lstPhoneByGroup.Count; i++)
                    {
                        //发送短信
                        strRetrun = submit("sendsms", lstPhoneByGroup[i], content);

                        // An empty reply from any group returns an empty string at once, and later
                        // groups are not sent.
                        if (string.IsNullOrEmpty(strRetrun))
                        {
                            return "";
                        }
                        //解析返回值，当返回的是状态码，并且是以0开头，
                        //则表示发送成功，如果不是，则发送异常。
                        XmlDocument xDoc = new XmlDocument();
                        xDoc.InnerXml = strRetrun;
                        // The first response/error element's text is taken as the status code; a
                        // reply without it yields a null node, and the exception lands in the
                        // catch below, as does malformed XML.
                        strError = xDoc.SelectNodes("response/error")[0].InnerText;

                    }
                }
                return strError;

            }
            catch (Exception ex)
            {
                // Any failure, network errors from submit included, shows a modal message box and
                // returns the code read before the failure, or empty if none was read.
                MessageBox.Show("与远程服务器建立连接失败,无法发送短信,请重试！ \r\n 异常：" + ex.ToString(), "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return strError;
            }

        }
        /// <summary>
        /// 群发
        /// </summary>
        /// <param name="fssjhm">手机号</param>
        /// <param name="content">内容</param>
        public static string send_Batch(string fssjhm, string content)
        {
            // The phone list and the content are both split on commas into groups of this size.
            int maxCount = 10000;

            string strError = string.Empty;

            //发送短信分析
            try
            {
                //对发送短信的手机进行分组
                List<string> lstPhoneByGroup = GetSmsArrayByMobile(fssjhm, maxCount);

                //对发送短信内容进行分组
                List<string> lstSmsContentByGroup = GetSmsArrayByMobile(content, maxCount);
                string strRetrun = string.Empty;
                if (lstPhoneByGroup.Count > 0)
                {

                    // Phone group i is paired with content group i when one exists, otherwise with
                    // the whole content. Text from ReplaceContent has no ASCII commas and forms
                    // one group, so with 25000 numbers group 0 gets that text and groups 1 and 2
                    // fall back to the same unsplit content.
                    for (int i = 0; i < lstPhoneByGroup.Count; i++)
                    {
                        //发送短信
                        strRetrun = submit("sendsms", lstPhoneByGroup[i], i < lstSmsContentByGroup.Count ? lstSmsContentByGroup[i] : content);
                        // Unlike send_single, an empty reply is skipped and the loop goes on; the
                        // returned code is the last non-empty reply's.
                        if (!string.IsNullOrEmpty(strRetrun))
                        {
                            //解析返回值，当返回的是状态码，并且是以0开头，
                            //则表示发送成功，如果不是，则发送异常。
                            XmlDocument xDoc = new XmlDocument();
                            xDoc.InnerXml = strRetrun;
                            strError = xDoc.SelectNodes("response/error")[0].InnerText;
                        }

                    }
                }
                return strError;
            }
            catch (Exception ex)
            {
                MessageBox.Show("与远程服务器建立连接失败,无法发送短信,请重试！ \r\n 异常：" + ex.ToString(), "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return strError;
            }
        }

        /// <summary>
        /// 发信息前期判断
        /// </summary>
        /// <param name="MobileList">非注册用户的手机</param>
        /// <param name="Content">内容</param>
        /// <param name="ExtendCode">扩展码</param>
        /// <param name="ApplicationID">应用账号</param>
        /// <param name="Password">应用密码</param>
        /// <param name="SendTime">发送日期</param>
        /// <param name="Message">输出参数返回发送短信</param>
        public static bool CheckSmsData(string MobileList, string Content, string ExtendCode, string ApplicationID, string Password, string SendTime, ref string Message)
        {
            // Checks run in this order and stop at the first failure, which writes its message to
            // Message; when true is returned, Message is untouched.
            if (string.IsNullOrEmpty(MobileList))
            {
                Message = "请填写手机号码，手机号码不能为空!";
                return false;
            }
            // Each number must be 1 followed by exactly ten digits, joined by single ASCII commas
            // with no spaces and no trailing comma; a single number also matches.
            if (!CheckRegData(MobileList, "^(1[\\d]{10},)*(1[\\d]{10})$"))
            {
                Message = "请正确填写手机号码，多个号码用英文逗号分隔。如“13800000001,13800000002”";
                return false;
            }
            if (string.IsNullOrEmpty(Content))
            {
                Message = "请填写内容，短信不能为空!";
                return false;
            }
            // [\s\S] matches any character, newlines included, so this only limits length to 1
            // through 400 characters.
            if (!CheckRegData(Content, "^[\\s\\S]{1,400}$"))
            {
                Message = "请正确填写短信内容，不得超过400个字符";
                return false;
            }
            // An empty ExtendCode passes because * allows zero digits; a null one reaches
            // Regex.IsMatch, which throws ArgumentNullException.
            if (!CheckRegData(ExtendCode, "^[\\d]*$"))
            {
                Message = "请正确填写扩展码，扩展号必须为数字";
                return false;
            }
            if (string.IsNullOrEmpty(ApplicationID))
            {
                Message = "请填写应用账号，应用账号不能为空!";
                return false;
            }
            // Any non-empty string matches this pattern, so after the emptiness check above it
            // always succeeds.
            if (!CheckRegData(ApplicationID, "^[\\s\\S]+$"))
            {
                Message = "请正确填写应用账号";
                return false;
            }
            // Password is optional; when it is given, the same any-character pattern applies.
            if (!string.IsNullOrEmpty(Password))
            {
                if (!CheckRegData(Password, "^[\\s\\S]+$"))
                {
                    Message = "请正确填写应用密码";
                    return false;
                }
            }
            if (!string.IsNullOrEmpty(SendTime))
            {
                // Needs four digits, then two dash-led groups of one or two digits, and optionally
                // a space and three colon-separated groups of one or two digits; only the shape is
                // checked, not whether the date exists.
                if (!CheckRegData(SendTime, "^[\\d]{4}(-[\\d]{1,2}){2}( [\\d]{1,2}(:[\\d]{1,2}){2})?$"))
                {
                    Message = "请正确填写发送时间，格式为XXXX-XX-XX XX:XX:XX";
                    return false;
                }
            }
            return true;
        }
        /// <summary>
        /// 正则表达式的验证
        /// </summary>
        /// <param name="Text">要验证的数据</param>
        /// <param name="Reg">正则表达式</param>
        public static bool CheckRegData(string Text, string Reg)
        {
            // A new Regex is built on each call, and IsMatch finds a match anywhere in Text; the
            // callers here anchor their patterns with ^ and $, so the whole string must match.
            Regex oReg = new Regex(Reg); if (!oReg.IsMatch(Text))
                return false;
            else
                return true;
        }

        /// <summary>
        /// 获得sql server数据库时间
        /// </summary>
        public static DateTime GetSysDataTime(string conn)
        {
            // The server's clock is read through the connection string, not this machine's clock.
            return Convert.ToDateTime( DbHelperSQL.GetSingle("select getdate()",conn));
        }
        /// <summary>
        /// 获取余额
        /// </summary>
        /// <param name="strMsg">异常返回信息</param>
        public static int GetBalance(ref string strMsg)
        {
            // Results: the remainder on success; -1, -2, -3 or -6 for those service codes; and 0
            // for an empty reply, an unknown code or an exception. A zero therefore means failure
            // only when strMsg was set.
            int lngBalance = 0;
            //调用分析
            try
            {
                // With an empty method, mobile and message, submit posts only the credentials, and
                // the reply is read as the balance.
                string strResult = submit("", "", "");

                if (string.IsNullOrEmpty(strResult))
                {
                    // An empty reply gives 0 and leaves strMsg unchanged.
                    lngBalance = 0;
                }
                else
                {
                    XmlDocument xDoc = new XmlDocument();
                    xDoc.InnerXml = strResult;
                    string strTelePhone = string.Empty;
                    string strUnicom = string.Empty;
                    string strError = xDoc.SelectNodes("response/error")[0].InnerText;

                    switch (strError)
                    {
                        case "0":
                            // The remainder text is parsed as an Int32; a missing or non-numeric
                            // value throws into the catch below.
                            lngBalance = Convert.ToInt32(xDoc.SelectNodes("response/remainder")[0].InnerText);
                            break;
                        case "1":
                            lngBalance = -1;
                            strMsg = "缺少账户信息,请确认!";
                            break;
                        case "2":
                            lngBalance = -2;
                            strMsg = "账户信息有误,请确认后重试!";
                            break;
                        case "3":
                            lngBalance = -3;
                            strMsg = "账户过期,请玉软件供应商联系!";
                            break;
                        case "6":
                            lngBalance = -6;
                            strMsg = "余额不足,请与软件供应商联系!";
                            break;
                        default:
                            lngBalance = 0;
                            strMsg = "查询余额时发生异常,异常代码[" + strError + "],请重试或与软件供应商联系!";
                            break;
                    }
                }
            }
            catch (Exception ex)
            {
                // Network, XML and number-format failures all end here with 0, and the full
                // exception text is added to strMsg.
                lngBalance = 0;
                strMsg = "与远程服务器建立连接失败,或者其他异常,请重试或与软件供应商联系! \r\n";

                strMsg += "异常：" + ex.ToString();
            }

            return lngBalance;
        }


        private static string submit(string strMethod, string strMobile, string strMsg)
        {

            // A new cookie container is made for each call, so no cookies carry over between
            // requests.
            CookieContainer cookieContainer = new CookieContainer();



            //把发送的数据组装成字节形式 
            string strData = "username=" + WebUtility.UrlEncode(sn) + "&password=" + WebUtility.UrlEncode(password);
            // Fields are URL-encoded and appended only when non-empty: a send posts username,
            // password, method, mobile and msg, while GetBalance's empty arguments post just the
            // first two.
            if (!string.IsNullOrEmpty(strMethod))
            {
                strData = strData + "&method=" + WebUtility.UrlEncode(strMethod);
            }
            if (!string.IsNullOrEmpty(strMobile))
            {
                strData = strData + "&mobile=" + WebUtility.UrlEncode(strMobile);
            }
            if (!string.IsNullOrEmpty(strMsg))
            {
                strData = strData + "&msg=" + WebUtility.UrlEncode(strMsg);
            }

            // The body is sent as UTF-8, and ContentLength must equal its byte count before the
            // request stream is written.
            byte[] bReq = Encoding.UTF8.GetBytes(strData);

            //以POST形式发送请求
            HttpWebRequest webrequest = (HttpWebRequest)WebRequest.Create(ConfigurationManager.AppSettings["SmsApiUrl"] ?? "http://sms2.eachwe.com/api.php");
            // The endpoint above comes from the SmsApiUrl app setting when it is present;
            // otherwise a built-in address is used.
            webrequest.CookieContainer = cookieContainer;
            webrequest.Method = "POST";
            webrequest.ContentType = "application/x-www-form-urlencoded";
            webrequest.ContentLength = bReq.Length;
            Stream newStream = webrequest.GetRequestStream();
            newStream.Write(bReq, 0, bReq.Length);
            newStream.Close();

            //获得对方返回的结果
            HttpWebResponse response = (HttpWebResponse)webrequest.GetResponse();
            // GetResponse throws WebException on error statuses and network failures, and that
            // exception reaches the callers' catch blocks. The reply is decoded with
            // Encoding.Default rather than the UTF-8 used for the request.
            StreamReader reader = new StreamReader(response.GetResponseStream(), Encoding.Default);
            string strReturnData = reader.ReadToEnd();
            reader.Dispose();

            return strReturnData;
        }
        /// <summary>
        /// 将手机号码按最大发送条数一组进行分类
        /// </summary>
        /// <param name="strMobile">发送短信的手机号码字符串</param>
        /// <param name="maxNum">一组最多的发送条数</param>
        private static List<string> GetSmsArrayByMobile(string strMobile, int maxNum)
        {
            List<string> lstSmsList = new List<string>();
            string[] strPhoneList = new string[] { };
            //对发送短信进行分析
            try
            {
                // Null or empty input gives an empty list, so both send methods then post nothing
                // and return an empty string.
                if (!string.IsNullOrEmpty(strMobile))
                {
                    strPhoneList = strMobile.Split(',');

                    int phoneNum = strPhoneList.Length;

                    int lstNum = 0;
                    // A list of at most maxNum items stays one group, unchanged; only longer lists
                    // are rebuilt.
                    if (phoneNum > maxNum)
                    {
                        // This is the ceiling of phoneNum / maxNum: 25000 numbers with maxNum
                        // 10000 give 2 + 1 = 3 groups.
                        lstNum = phoneNum / maxNum + (phoneNum % maxNum > 0 ? 1 : 0);

                        for (int i = 0; i < lstNum; i++)
                        {
                            string strPhone = string.Empty;
                            // Group i covers indexes i*maxNum through (i+1)*maxNum - 1: in the
                            // example 0-9999, 10000-19999 and 20000-24999, where the last group
                            // stops at the break when j reaches phoneNum.
                            for (int j = i * maxNum; j < (i + 1) * maxNum; j++)
                            {
                                if (j == phoneNum)
                                {
                                    break;
                                }
                                // The last item of a full group, or of the whole list, gets no
                                // trailing comma, so each group has the same format as the input.
                                if (j == (i + 1) * maxNum - 1 || j == phoneNum - 1)
                                {
                                    strPhone = strPhone + strPhoneList[j];
                                }
                                else
                                {
                                    strPhone = strPhone + strPhoneList[j] + ",";
                                }
                            }
                            lstSmsList.Add(strPhone);
                        }
                    }
                    else
                    {
                        lstSmsList.Add(strMobile);
                    }
                }
            }
            catch
            {
            }
            return lstSmsList;
        }

        /// <summary>
        /// 获取内容的条数
        /// </summary>
        public static int GetContentNum(string countent)
        {
            //实际条数
            int result = 0;
            int smsnum = 0;
            // Null or empty text counts as 0 messages, and up to 70 characters counts as one;
            // Length counts UTF-16 code units.
            if (!string.IsNullOrEmpty(countent))
            {
                smsnum = countent.Length;
                if (smsnum > 70)
                {
                    // Longer text is counted in 65-character parts, rounded up: 140 characters
                    // give 2 full parts with 10 left over, so 3.
                    result = smsnum / 65 + (smsnum % 65 > 0 ? 1 : 0);
                }
                else
                {
                    result = 1;
                }
            }
            return result;
        }
    }
}
