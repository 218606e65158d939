/*
 * WCF plugin contract that passes only an MMS message id, which IMms.GetMessage takes to fetch the
 * message.
 */
namespace OpenMas
{
    using System.ServiceModel;

    [System.ServiceModel.ServiceContractAttribute(Namespace="http://openmas.meltato.com/plugin")]
    public interface IMmsReciever {
        
        [System.ServiceModel.OperationContractAttribute()]
        void NotifyMms(string messageId);
    }
}
