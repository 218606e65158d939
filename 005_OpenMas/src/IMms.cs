namespace OpenMas
{
    using System;
    using System.ServiceModel;

    /// <summary>
    /// MMS服务接口
    /// </summary>
    [ServiceContract(
       Namespace = "http://openmas.meltato.com/mms"
    )]
    public interface IMms
    {
        #region SendMessage
        /// <summary>
        /// 发送单发彩信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="subject">彩信主题</param>
        /// <param name="content">彩信内容[xml]</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendMessage3")]
        string SendMessage(string[] destinationAddresses, string subject, string content,
                           string extendCode, string applicationId, string password);

        /// <summary>
        /// 发送定时彩信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="subject">彩信主题</param>
        /// <param name="content">彩信内容[xml]</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <param name="expectSendTime">预期发送时间</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendMessage4")]
        string SendMessage(string[] destinationAddresses, string subject, string content,
                           string extendCode, string applicationId, string password, DateTime expectSendTime);
        #endregion

        /// <summary>
        /// 获取彩信
        /// </summary>
        /// <param name="messageId">彩信编号</param>
        /// <returns>彩信对象</returns>
        [OperationContract]
        MmsMessage GetMessage(string messageId);

        #region AddTask
        /// <summary>
        /// 增加定时彩信任务
        /// </summary>
        /// <param name="periodType">时间类型</param>
        /// <param name="periodValue">日期值</param>
        /// <param name="periodTime">时间值</param>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="subject">彩信主题</param>
        /// <param name="content">彩信内容[xml]</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <returns>成功：返回任务编号；失败：返回："-1"或异常错误</returns>
        [OperationContract(Name = "AddTask3")]
        string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,                      
                       string[] destinationAddresses, string subject, string content,
                       string extendCode, string applicationId, string password);

        /// <summary>
        /// 增加定时彩信任务
        /// </summary>
        /// <param name="periodType">时间类型</param>
        /// <param name="periodValue">日期值</param>
        /// <param name="periodTime">时间值</param>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="subject">彩信主题</param>
        /// <param name="content">彩信内容[xml]</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <param name="beginTime">生效时间</param>
        /// <param name="endTime">过期时间</param>
        /// <returns>成功：返回任务编号；失败：返回："-1"或异常错误</returns>
        [OperationContract(Name = "AddTask4")]
        string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,                      
                       string[] destinationAddresses, string subject, string content,
                       string extendCode, string applicationId, string password, DateTime beginTime, DateTime endTime);
        #endregion
        /// <summary>
        /// 删除指定的任务短信
        /// </summary>
        /// <param name="taskId">任务编号</param>
        [OperationContract(Name = "RemoveTask")]
        void RemoveTask(string taskId);


    }
}
