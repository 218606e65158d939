/*
 * Serializable data object that IMms.GetMessage returns for one MMS, carrying addresses, subject,
 * content text, priority and a time.
 */
using System;

namespace OpenMas
{
    [Serializable]
    public class MmsMessage
    {
        public string Id { get; set; }

        /// <summary>
        /// 业务应用ID
        /// </summary>
        public string ApplicationId { get; set; }

        /// <summary>
        /// 彩信源地址
        /// </summary>
        public string From { get; set; }

        /// <summary>
        /// 彩信目的地址
        /// </summary>
        public string To { get; set; }

        /// <summary>
        /// 彩信主题
        /// </summary>
        public string Subject { get; set; }

        /// <summary>
        /// 彩信内容
        /// </summary>
        public string Content { get; set; }

        public Priority Priority { get; set; }

        /// <summary>
        /// 业务服务码
        /// </summary>
        public string ExtendCode { get; set; }

        /// <summary>
        /// 发送时间
        /// </summary>
        public DateTime ReceivedTime { get; set; }

        /// <summary>
        /// Leaves out Id, ApplicationId, ExtendCode and ReceivedTime. Priority prints by name, such
        /// as Normal.
        /// </summary>
        public override string ToString()
        {
            return "MessageType:MMS" + ";From: " + From + ";To:" + To + ";Priority:" + Priority + ";Subject:" + Subject +
                   ";Content:" + Content + ";";
        }
    }
}
