/*
 * WCF contract in the plugin namespace for receiving an SMS DeliveryReport; PluginBase implements
 * it.
 */
namespace OpenMas
{
    using System.ServiceModel;

    [System.ServiceModel.ServiceContractAttribute(Namespace="http://openmas.meltato.com/plugin")]
    public interface ISmsDeliveryReportReciever {
        
        [System.ServiceModel.OperationContractAttribute()]
        void NotifySmsDeliveryReport(OpenMas.DeliveryReport deliveryReport);
    }
}
