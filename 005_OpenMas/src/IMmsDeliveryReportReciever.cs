/*
 * WCF contract in the plugin namespace for receiving an MMS DeliveryReport; PluginBase implements
 * it.
 */
namespace OpenMas
{
    using System.ServiceModel;
    
    
    [System.ServiceModel.ServiceContractAttribute(Namespace="http://openmas.meltato.com/plugin")]
    public interface IMmsDeliveryReportReciever {
        
        [System.ServiceModel.OperationContractAttribute()]
        void NotifyMmsDeliveryReport(OpenMas.DeliveryReport deliveryReport);
    }
}
