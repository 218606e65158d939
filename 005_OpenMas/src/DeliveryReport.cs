/*
 * Holds one delivery report as a serializable value: the message id, the receiving and sending
 * addresses, a DeliveryStatus and a raw status code string. The plugin contracts pass it to
 * NotifySmsDeliveryReport and NotifyMmsDeliveryReport. ToString flattens it into one
 * comma-separated line of name:value pairs.
 */
using System;

namespace OpenMas
{
    [Serializable]
    public enum DeliveryStatus
    {
        Delivered = 0,
        WaitingForDelivery = 1,
        WaitingForDeliveryStatus = 2,
        DeliveryFailed = 3,
        SendException = 4,
        SendFailed = 5
    };

    [Serializable]
    public class DeliveryReport
    {
        /// <summary>
        /// Parameter order differs from property order: sendAddress comes before the status, and
        /// statusCode comes last.
        /// </summary>
        public DeliveryReport(string messageId, string receivedAddress, string sendAddress, DeliveryStatus messageDeliveryStatus, string statusCode)
        {
            MessageId = messageId;
            ReceivedAddress = receivedAddress;
            StatusCode = statusCode;
            MessageDeliveryStatus = messageDeliveryStatus;
            SendAddress = sendAddress;
        }

        public DeliveryReport()
        {
        }

        public string MessageId { get; set; }

        public string ReceivedAddress { get; set; }

        public string StatusCode { get; set; }

        public DeliveryStatus MessageDeliveryStatus { get; set; }

        public string SendAddress { get; set; }



        /// <summary>
        /// The status prints by its enum name, such as DeliveryFailed, not by its number 3.
        /// </summary>
        public override string ToString()
        {
            return "MessageId:" + MessageId + ",ReceivedAddress:" + ReceivedAddress + ",SendAddress:" + SendAddress + ",DeliveryStatusEnum:" +
                   MessageDeliveryStatus + ",StatusCode:" + StatusCode;
        }
    }
}
