using System;
using System.Xml;
using System.ServiceModel;

namespace OpenMas
{
    /// <summary>
    /// MMS平台服务类
    /// </summary>
    /// <example>
    /// 请为项目正确引用System.ServiceModel程序集；<br />
    /// <br />
    /// 示例：
    /// <code>
    /// Mms mms = new Mms("http://127.0.0.1:8121/mms");
    /// string[] mobileList = new string[] {"<手机号码1>","<手机号码2>"};
    /// string message = "这是测试彩信内容";
    /// string serviceCode = "<服务码>";
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// string messageId = mms.SendMessage(mobileList, message, serviceCode, applicationId, password);
    /// </code>
    /// <br />
    /// <br />
    /// 添加Web引用或Service引用
    /// <code>
    /// MmsClient mms = new MmsClient();
    /// string[] mobileList = new string[] {"<手机号码1>","<手机号码2>"};
    /// string message = "这是测试彩信内容";
    /// string serviceCode = "<服务码>";
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// string messageId = mms.SendMessage(mobileList, message, serviceCode, applicationId, password);
    /// </code>
    /// </example>
    public class Mms : IMms
    {
        /// <summary>
        /// Client-side proxy that forwards each call unchanged to the MMS endpoint.
        /// </summary>
        private IMms mmsClient;

        public Mms(string serviceUrl)
        {
            EndpointAddress add = new EndpointAddress(serviceUrl);
            BasicHttpBinding httpbind = new BasicHttpBinding(
                add.Uri.Scheme == Uri.UriSchemeHttps ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None);
            // New quotas replace the binding's defaults entirely, so only the string length limit
            // is raised.
            XmlDictionaryReaderQuotas quotas =  new XmlDictionaryReaderQuotas();
            // 2097152 = 2 × 1024 × 1024 characters, so a fetched message's XML body, with Base64
            // parts, can be up to 2 MB of text.
            quotas.MaxStringContentLength = 2097152; //2MB
            httpbind.ReaderQuotas = quotas;
            // The received message size and buffer size follow the same 2 MB limit.
            httpbind.MaxReceivedMessageSize = quotas.MaxStringContentLength;
            httpbind.MaxBufferSize = quotas.MaxStringContentLength;
            ChannelFactory<IMms> chan = new ChannelFactory<IMms>(httpbind, add);
            mmsClient = chan.CreateChannel();
        }
        /// <summary>
        /// The content is the XML produced by MmsBuilder.BuildContentToXml, not plain text.
        /// </summary>
        public string SendMessage(string[] destinationAddresses,string subject,string content, string extendCode, string applicationId, String password){
            return mmsClient.SendMessage(destinationAddresses, subject, content, extendCode, applicationId, password);
        }

        public string SendMessage(string[] destinationAddresses, string subject, string content, string extendCode, string applicationId, String password, DateTime expectSendTime)
        {
            return mmsClient.SendMessage(destinationAddresses, subject, content, extendCode, applicationId, password, expectSendTime);
        }

        /// <summary>
        /// Read the Content with MmsBuilder.BuildXmlToContent to get back the parts.
        /// </summary>
        public MmsMessage GetMessage(string messageId)
        {
            return mmsClient.GetMessage(messageId);
        }


        public string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
            string[] destinationAddresses, string subject, string content, string extendCode, string applicationId, String password)
        {
            // The server may return "-1" on failure instead of throwing, so callers must check the
            // returned id.
            return mmsClient.AddTask(periodType, periodValue, periodTime, destinationAddresses, subject,
                                       content, extendCode, applicationId, password);
        }
        public string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
            string[] destinationAddresses, string subject, string content, string extendCode, string applicationId, String password, DateTime beginTime, DateTime endTime)
        {
            return mmsClient.AddTask(periodType, periodValue, periodTime, destinationAddresses, subject, content, extendCode, applicationId, password, beginTime, endTime);
        }
        public void RemoveTask(string taskId){
            mmsClient.RemoveTask(taskId);
        }


    }
}
