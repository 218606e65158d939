using System;
using System.ServiceModel;

namespace OpenMas
{
    /// <summary>
    /// SMS平台服务类
    /// </summary>
    /// <example>
    /// 请为项目正确引用System.ServiceModel程序集；<br />
    /// <br />
    /// 示例：
    /// <code>
    /// Sms sms = new Sms("http://127.0.0.1:8123/sms");
    /// string[] mobileList = new string[] {"<手机号码1>","<手机号码2>"};
    /// string message = "这是测试短信内容";
    /// string serviceCode = "<服务码>";
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// string messageId = sms.SendMessage(mobileList, message, serviceCode, applicationId, password);
    /// </code>
    /// <br />
    /// <br />
    /// 添加Web引用或Service引用
    /// <code>
    /// SmsClient sms = new SmsClient();
    /// string[] mobileList = new string[] {"<手机号码1>","<手机号码2>"};
    /// string message = "这是测试短信内容";
    /// string serviceCode = "<服务码>";
    /// string applicationId = "<应用ID>";
    /// string password = "<密码>";
    /// string messageId = sms.SendMessage(mobileList, message, serviceCode, applicationId, password);
    /// </code>
    /// </example>
    public class Sms : ISms
    {
        /// <summary>
        /// Client-side proxy that forwards each call unchanged to the SMS endpoint.
        /// </summary>
        private ISms smsClient;
        public Sms(string serviceUrl)
        {
            EndpointAddress add = new EndpointAddress(serviceUrl);
            // An https URL turns on transport security; any other scheme sends the password as
            // plain text.
            BasicHttpBinding httpbind = new BasicHttpBinding(
                add.Uri.Scheme == Uri.UriSchemeHttps ? BasicHttpSecurityMode.Transport : BasicHttpSecurityMode.None);
            // The factory is not kept or closed, so the channel lives as long as this object and
            // is never explicitly closed.
            ChannelFactory<ISms> chan = new ChannelFactory<ISms>(httpbind, add);
            smsClient = chan.CreateChannel();
        }
        public string SendMessage(string[] destinationAddresses, string message, string extendCode, string applicationId, String password){
            return smsClient.SendMessage(destinationAddresses, message, extendCode, applicationId, password);
       }

        /// <summary>
        /// These overloads are told apart on the wire by operation names such as "SendMessage4",
        /// not by parameter types.
        /// </summary>
        public string SendMessage(string[] destinationAddresses, string message, string extendCode, string applicationId, String password, DateTime expectSendTime)
        { 
            return smsClient.SendMessage(destinationAddresses, message, extendCode, applicationId, password,expectSendTime);
        }
        public string SendWapPush(string[] destinationAddresses, string message, string url, string extendCode, string applicationId, String password)
        {
            return smsClient.SendWapPush(destinationAddresses, message, url, extendCode, applicationId, password);
        }

        public string SendWapPush(string[] destinationAddresses, string message, string url, string extendCode, string applicationId, String password, DateTime expectSendTime)
        {   
            return smsClient.SendWapPush(destinationAddresses, message, url, extendCode, applicationId, password, expectSendTime);
        }

        public SmsMessage GetMessage(string messageId)
        {
            return smsClient.GetMessage(messageId);
        }
        public string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
            string[] destinationAddresses, string message, string extendCode, string applicationId, String password)
        {
            // PeriodValue and PeriodTime check their ranges only when set, so out-of-range values
            // fail on the client before any call is made.
            return smsClient.AddTask(periodType, periodValue, periodTime, destinationAddresses, message, extendCode, applicationId, password);
        }
        public string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
            string[] destinationAddresses, string message, string extendCode, string applicationId, String password, DateTime beginTime, DateTime endTime)
        {
            // The server may return "-1" on failure instead of throwing, so callers must check the
            // returned id.
            return smsClient.AddTask(periodType, periodValue, periodTime, destinationAddresses, message, extendCode, applicationId, password, beginTime, endTime);
        }
        public void RemoveTask(string taskId){
            smsClient.RemoveTask(taskId);
        }
    }
}
