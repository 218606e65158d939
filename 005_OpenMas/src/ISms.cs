namespace OpenMas
{
    using System;
    using System.ServiceModel;


    /// <summary>
    /// 短信服务接口
    /// </summary>
    [ServiceContract(
        Namespace = "http://openmas.meltato.com/sms"
    )]
    public interface ISms
    {
        #region SendMessage
        /// <summary>
        /// 发送单发短信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendMessage3")]
        string SendMessage(string[] destinationAddresses, string message, String extendCode,
                           string applicationId, string password);

        /// <summary>
        /// 发送定时短信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <param name="expectSendTime">预期发送时间</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendMessage4")]
        string SendMessage(string[] destinationAddresses, string message, string extendCode,
                           string applicationId, string password, DateTime expectSendTime);
        #endregion

        #region SendWapPush
        /// <summary>
        /// 发送单发WapPush短信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="url">Wap URL地址</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendWapPush1")]
        string SendWapPush(string[] destinationAddresses, string message, string url,
                           string extendCode,
                           string applicationId, string password);

        /// <summary>
        /// 发送定时WapPush短信
        /// </summary>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="url">Wap URL地址</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <param name="expectSendTime">预期发送时间</param>
        /// <returns>短信编号</returns>
        [OperationContract(Name = "SendWapPush2")]
        string SendWapPush(string[] destinationAddresses, string message, string url,
                           string extendCode, string applicationId, string password,
                           DateTime expectSendTime);
        #endregion

        /// <summary>
        /// 获取短信
        /// </summary>
        /// <param name="messageId">短信编号</param>
        /// <returns>短信对象</returns>
        [OperationContract]
        SmsMessage GetMessage(string messageId);

        #region AddTask

        /// <summary>
        /// 增加定时短信任务
        /// </summary>
        /// <param name="periodType">时间类型</param>
        /// <param name="periodValue">日期值</param>
        /// <param name="periodTime">时间值</param>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <returns>成功：返回任务编号；失败：返回："-1"或异常错误</returns>
        [OperationContract(Name = "AddTask1")]
        string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
                       string[] destinationAddresses, string message, string extendCode, string applicationId, String password);

        /// <summary>
        /// 增加定时短信任务
        /// </summary>
        /// <param name="periodType">时间类型</param>
        /// <param name="periodValue">日期值</param>
        /// <param name="periodTime">时间值</param>
        /// <param name="destinationAddresses">短信接收地址列表[MIN]</param>
        /// <param name="message">短信内容</param>
        /// <param name="extendCode">服务码[21位：企业代码(3)+应用分配码(6)+企业自定义扩展码(12)]</param>
        /// <param name="applicationId">应用ID[10位]</param>
        /// <param name="password">密码[6位]</param>
        /// <param name="beginTime">生效时间</param>
        /// <param name="endTime">过期时间</param>
        /// <returns>成功：返回任务编号；失败：返回："-1"或异常错误</returns>
        [OperationContract(Name = "AddTask2")]
        string AddTask(PeriodType periodType, PeriodValue periodValue, PeriodTime periodTime,
                       string[] destinationAddresses, string message, string extendCode, string applicationId, string password,
                       DateTime beginTime, DateTime endTime);
        #endregion

        /// <summary>
        /// 删除指定的任务短信
        /// </summary>
        /// <param name="taskId">任务编号</param>
        [OperationContract(Name = "RemoveTask")]
        void RemoveTask(string taskId);
    }
}
