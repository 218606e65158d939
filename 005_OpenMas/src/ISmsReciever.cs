/*
 * WCF plugin contract that passes only an SMS message id, which ISms.GetMessage takes to fetch the
 * message.
 */
namespace OpenMas
{
    using System.ServiceModel;

    [System.ServiceModel.ServiceContractAttribute(Namespace="http://openmas.meltato.com/plugin")]
    public interface ISmsReciever {
        
        [System.ServiceModel.OperationContractAttribute()]
        void NotifySms(string messageId);
    }
}
