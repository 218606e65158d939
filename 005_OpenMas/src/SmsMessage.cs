/*
 * Serializable data object for one SMS, returned by ISms.GetMessage, with a full constructor and
 * an empty one. ToString formats the time in a fixed pattern that does not depend on culture.
 */
using System;
using System.Globalization;

namespace OpenMas
{
    [Serializable]
    public class SmsMessage
    {
        /// <summary>
        /// Argument order differs from property order: content comes third, before from and to.
        /// </summary>
        public SmsMessage(string meesageId, string applicationId, string content, string from, string to, string extendCode,
                          DateTime receivedTime)
        {
            Id = meesageId;
            ApplicationId = applicationId;
            From = from;
            To = to;
            Content = content;
            ExtendCode = extendCode;
            ReceivedTime = receivedTime;
        }

        /// <summary>
        /// Leaves all strings null and ReceivedTime at DateTime.MinValue.
        /// </summary>
        public SmsMessage() {}

        public string Id { get; set; }

        /// <summary>
        /// 业务应用ID
        /// </summary>
        public string ApplicationId { get; set; }

        /// <summary>
        /// 短信源地址
        /// </summary>
        public string From { get; set; }

        /// <summary>
        /// 短信目的地址
        /// </summary>
        public string To { get; set; }

        /// <summary>
        /// 短信内容
        /// </summary>
        public string Content { get; set; }

        /// <summary>
        /// 业务服务码
        /// </summary>
        public string ExtendCode { get; set; }

        /// <summary>
        /// 短信接收时间
        /// </summary>
        public DateTime ReceivedTime { get; set; }

        public override string ToString()
        {
            // The invariant culture keeps the pattern fixed on every machine. HH is the 24-hour
            // clock, so 2 PM prints as 14. Id and ApplicationId are left out.
            return "MessageType:SMS" + ";From: " + From + ";To:" + To + ";Content:" + Content + ";ExtendCode:" + ExtendCode +
                   ";ReceivedTime:" + ReceivedTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
        }
    }
}
