/*
 * XML-serializable form of a delivery report in the entity namespace, with lower-camel-case
 * property names and every field, the status included, held as a string. It mirrors
 * OpenMas.DeliveryReport, whose status is the DeliveryStatus enum. This class does no conversion
 * between the two.
 */
namespace OpenMas.Proxy
{
    using System.Xml.Serialization;

    /// <summary>
    /// Sets the XML namespace that XmlSerializer uses for this type. The property names serve
    /// unchanged as element names.
    /// </summary>
    [XmlType(Namespace = "http://entity.openmas.meltato.com/xsd")]
    public class DeliveryReport
    {
        /// <summary>
        /// Held as a string, so status text is carried as received without being mapped to
        /// DeliveryStatus.
        /// </summary>
        private string messageDeliveryStatusField;

        private string messageIdField;

        private string receivedAddressField;

        private string sendAddressField;

        private string statusCodeField;


        /// <remarks/>
        public string messageDeliveryStatus
        {
            get
            {
                return this.messageDeliveryStatusField;
            }
            set
            {
                this.messageDeliveryStatusField = value;
            }
        }

        /// <remarks/>
        public string messageId
        {
            get
            {
                return this.messageIdField;
            }
            set
            {
                this.messageIdField = value;
            }
        }

        /// <remarks/>
        public string receivedAddress
        {
            get
            {
                return this.receivedAddressField;
            }
            set
            {
                this.receivedAddressField = value;
            }
        }

        /// <remarks/>
        public string sendAddress
        {
            get
            {
                return this.sendAddressField;
            }
            set
            {
                this.sendAddressField = value;
            }
        }

        /// <remarks/>
        public string statusCode
        {
            get
            {
                return this.statusCodeField;
            }
            set
            {
                this.statusCodeField = value;
            }
        }
    }
}
