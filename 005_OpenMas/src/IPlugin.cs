namespace OpenMas
{
    using System.ServiceModel;

    
    /// <summary>
    /// Mas系统插件接口
    /// </summary>
    [ServiceContract(
       Namespace = "http://openmas.meltato.com/plugin"
    )]
    public interface IPlugin {
        
        /// <summary>
        /// 是否可用的插件
        /// </summary>
        /// <returns>true：可用；false：不可用</returns>
        [System.ServiceModel.OperationContractAttribute()]
        bool IsAvailable();
    }
}
