/*
 * Hosts ExamplePlugin as a WCF service at PluginUrl so the gateway can call back, then sends one
 * SMS and one MMS to two numbers with the application id, password and extend code from app
 * settings. It fetches the MMS back by its returned id and prints each decoded part. Finally it
 * polls the shared Reports counter, which the callbacks raise, before closing the host. The host
 * is opened first so that reports arriving right after a send have a listener.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.ServiceModel;
using System.Threading;
using OpenMas;

namespace OpenMasExample
{
    /// <summary>
    /// The plugin the gateway calls back: it prints what arrives.
    /// </summary>
    public class ExamplePlugin : PluginBase
    {
        /// <summary>
        /// Static because the service host, not Main, creates the plugin instances; both
        /// delivery-report callbacks raise it and Main's wait loop reads it.
        /// </summary>
        public static int Reports;

        public override bool IsAvailable() { return true; }

        public override void NotifySms(string messageId) { Console.WriteLine("上行短信: " + messageId); }

        public override void NotifySmsDeliveryReport(DeliveryReport deliveryReport) { Report("短信", deliveryReport); }

        public override void NotifyMms(string messageId) { Console.WriteLine("上行彩信: " + messageId); }

        public override void NotifyMmsDeliveryReport(DeliveryReport deliveryReport) { Report("彩信", deliveryReport); }

        private static void Report(string kind, DeliveryReport deliveryReport)
        {
            Console.WriteLine(kind + "状态报告: " + deliveryReport);
            // Callbacks run on service threads while Main reads the count, so the increment is
            // atomic.
            Interlocked.Increment(ref Reports);
        }
    }

    /// <summary>
    /// Sends an SMS and an MMS through the gateway, fetches the MMS back and waits for the delivery reports.
    /// </summary>
    public static class Program
    {
        public static void Main()
        {
            var settings = ConfigurationManager.AppSettings;
            string app = settings["ApplicationId"], password = settings["Password"], extendCode = settings["ExtendCode"];
            string[] mobiles = { "13800000001", "13800000002" };

            ServiceHost host = new ServiceHost(typeof(ExamplePlugin), new Uri(settings["PluginUrl"]));
            BasicHttpBinding binding = new BasicHttpBinding();
            // Every contract shares the empty relative address, so the gateway reaches all five
            // callbacks at the single PluginUrl.
            foreach (Type contract in new[] { typeof(IPlugin), typeof(ISmsReciever), typeof(ISmsDeliveryReportReciever), typeof(IMmsReciever), typeof(IMmsDeliveryReportReciever) })
                host.AddServiceEndpoint(contract, binding, "");
            host.Open();

            Sms sms = new Sms(settings["SmsUrl"]);
            Console.WriteLine("短信编号: " + sms.SendMessage(mobiles, "您的会员卡已开通。", extendCode, app, password));

            MmsBuilder builder = new MmsBuilder();
            MmsContent text = MmsContent.CreateFromstring("欢迎光临，本月保养八折。");
            text.ContentType = MmsConst.TEXT;
            text.ContentId = text.ContentLocation = "t1.txt";
            builder.AddContent(text);
            Mms mms = new Mms(settings["MmsUrl"]);
            string mmsId = mms.SendMessage(mobiles, "会员优惠", builder.BuildContentToXml(), extendCode, app, password);
            Console.WriteLine("彩信编号: " + mmsId);

            MmsMessage fetched = mms.GetMessage(mmsId);
            Console.WriteLine("取回彩信: " + fetched.Id + " 主题 " + fetched.Subject);
            foreach (MmsContent part in MmsBuilder.BuildXmlToContent(fetched.Content))
                Console.WriteLine("  " + part.ContentId + " " + part.ContentType + ": " + part.ContentString);

            // Waits at most 100 × 100 ms = 10 s for 2 × 2 = 4 reports, one per number for the SMS
            // and one per number for the MMS, and stops early once they have all arrived.
            for (int i = 0; i < 100 && ExamplePlugin.Reports < 2 * mobiles.Length; i++) Thread.Sleep(100);
            Console.WriteLine("收到状态报告: " + ExamplePlugin.Reports);
            host.Close();
        }
    }
}
