namespace OpenMas {

    /// <summary>
    /// Mas系统插件基类：上行短信/彩信通知及状态报告
    /// </summary>
    public abstract partial class PluginBase
    {
        /// <summary>
        /// 收到上行短信，凭编号用Sms.GetMessage取回
        /// </summary>
        /// <param name="messageId">短信编号</param>
        public abstract void NotifySms(string messageId);

        /// <summary>
        /// 收到短信状态报告
        /// </summary>
        /// <param name="deliveryReport">状态报告</param>
        public abstract void NotifySmsDeliveryReport(DeliveryReport deliveryReport);

        /// <summary>
        /// 收到上行彩信，凭编号用Mms.GetMessage取回
        /// </summary>
        /// <param name="messageId">彩信编号</param>
        public abstract void NotifyMms(string messageId);

        /// <summary>
        /// 收到彩信状态报告
        /// </summary>
        /// <param name="deliveryReport">状态报告</param>
        public abstract void NotifyMmsDeliveryReport(DeliveryReport deliveryReport);
    }
}
