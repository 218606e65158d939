namespace OpenMas {
    using System.ServiceModel;

    /// <summary>
    /// Mas系统插件基类
    /// </summary>
    public abstract partial class PluginBase : IPlugin, ISmsReciever, ISmsDeliveryReportReciever, IMmsReciever, IMmsDeliveryReportReciever
    {
        /// <summary>
        /// 判断指定插件是否可用
        /// </summary>
        /// <returns>true：可用；false：不可用。</returns>
        public abstract bool IsAvailable();
    }
}
