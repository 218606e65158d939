using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.ServiceModel;
using System.Threading;
using OpenMas;
using Xunit;

namespace OpenMas.Tests
{
    // Runs against the gateway stand-in (stubs/OpenMasGateway/start.sh) as application 0000000002,
    // whose plugin URL there is http://127.0.0.1:18016/plugin.
    public class Plugin : PluginBase
    {
        /// <summary>
        /// Static because the host creates Plugin instances itself; the list also serves as the
        /// lock and the monitor that WaitFor waits on.
        /// </summary>
        public static readonly List<string> Seen = new List<string>();

        /// <summary>
        /// PulseAll wakes every waiting WaitFor so each one rechecks for its own prefix.
        /// </summary>
        static void Add(string s) { lock (Seen) { Seen.Add(s); Monitor.PulseAll(Seen); } }

        public override bool IsAvailable() { return true; }
        public override void NotifySms(string messageId) { Add("MO " + messageId); }
        public override void NotifySmsDeliveryReport(DeliveryReport r) { Add("SMS " + r.MessageId + " " + r.ReceivedAddress + " " + r.MessageDeliveryStatus); }
        public override void NotifyMms(string messageId) { Add("MMO " + messageId); }
        public override void NotifyMmsDeliveryReport(DeliveryReport r) { Add("MMS " + r.MessageId + " " + r.ReceivedAddress + " " + r.MessageDeliveryStatus); }

        /// <summary>
        /// Returns the first entry starting with prefix, or null once about 10 s have passed
        /// without one.
        /// </summary>
        public static string WaitFor(string prefix)
        {
            lock (Seen)
            {
                DateTime until = DateTime.Now.AddSeconds(10);
                while (!Seen.Any(s => s.StartsWith(prefix)) && DateTime.Now < until) Monitor.Wait(Seen, 200);
                return Seen.FirstOrDefault(s => s.StartsWith(prefix));
            }
        }
    }

    public class PluginHost : IDisposable
    {
        readonly ServiceHost host = new ServiceHost(typeof(Plugin), new Uri("http://127.0.0.1:18016/plugin"));

        public PluginHost()
        {
            var binding = new BasicHttpBinding();
            foreach (Type t in new[] { typeof(IPlugin), typeof(ISmsReciever), typeof(ISmsDeliveryReportReciever), typeof(IMmsReciever), typeof(IMmsDeliveryReportReciever) })
                host.AddServiceEndpoint(t, binding, "");
            host.Open();
        }

        public void Dispose() { host.Close(); }
    }

    public class GatewayTests : IClassFixture<PluginHost>
    {
        /// <summary>
        /// Ext is the extend code and App/Pw the application credentials that every call below
        /// sends.
        /// </summary>
        const string Url = "http://127.0.0.1:18005/", App = "0000000002", Pw = "654321", Ext = "123987654000000000001";
        readonly Sms sms = new Sms(Url + "sms");
        readonly Mms mms = new Mms(Url + "mms");

        [Fact]
        public void SendNowIsReportedPerNumber()
        {
            // One report is expected per number: the mobile's status is Delivered and "0571" gets
            // DeliveryFailed. The "138" prefix selects the mobile's report among the two.
            string id = sms.SendMessage(new[] { "13800000011", "0571" }, "保养提醒", Ext, App, Pw);
            Assert.Equal("SMS " + id + " 13800000011 Delivered", Plugin.WaitFor("SMS " + id + " 138"));
            Assert.Equal("SMS " + id + " 0571 DeliveryFailed", Plugin.WaitFor("SMS " + id + " 0571"));
        }

        [Fact]
        public void SendLaterIsDeliveredAtItsTime()
        {
            DateTime at = DateTime.Now.AddSeconds(2);
            // Schedules the send for two seconds ahead through the overload that takes a time.
            string id = sms.SendMessage(new[] { "13800000012" }, "明天到店", Ext, App, Pw, at);
            Assert.NotNull(Plugin.WaitFor("SMS " + id));
            // The report must not arrive before the scheduled time; 100 ms of slack covers clock
            // granularity.
            Assert.True(DateTime.Now >= at.AddMilliseconds(-100));
        }

        [Fact]
        public void WapPushIsKeptAsSent()
        {
            string id = sms.SendWapPush(new[] { "13800000013" }, "会员活动", "http://127.0.0.1/wap", Ext, App, Pw);
            SmsMessage m = sms.GetMessage(id);
            Assert.Equal("会员活动", m.Content);
            Assert.Equal(App, m.ApplicationId);
        }

        [Fact]
        public void InboundSmsIsAnnouncedAndFetched()
        {
            // Injects an inbound SMS through the gateway's mo/sms form endpoint, which returns the
            // new message id. The content is escaped so the Chinese text survives form encoding.
            string id = new WebClient().UploadString(Url + "mo/sms", "from=13900000001&to=123987654001&content=" + Uri.EscapeDataString("退订"));
            Assert.Equal("MO " + id, Plugin.WaitFor("MO " + id));
            SmsMessage m = sms.GetMessage(id);
            Assert.Equal("13900000001", m.From);
            Assert.Equal("退订", m.Content);
        }

        [Fact]
        public void TaskIsAddedAndRemovedOnce()
        {
            var day = new PeriodValue { Month = 3, Day = 15 };
            string id = sms.AddTask(PeriodType.Year, day, new PeriodTime { Hour = 9 }, new[] { "13800000014" }, "生日快乐", Ext, App, Pw);
            // An id of "-1" would mean the task was not added.
            Assert.NotEqual("-1", id);
            sms.RemoveTask(id);
            // A second removal of the same id must raise a fault, so removal is not idempotent.
            Assert.Throws<FaultException>(() => sms.RemoveTask(id));
        }

        [Fact]
        public void MmsRoundTripsItsChineseText()
        {
            var builder = new MmsBuilder();
            MmsContent text = MmsContent.CreateFromstring("本月保养八折");
            text.ContentType = MmsConst.TEXT;
            text.ContentId = "t1.txt";
            builder.AddContent(text);
            string id = mms.SendMessage(new[] { "13800000015" }, "优惠", builder.BuildContentToXml(), Ext, App, Pw);
            // Single also asserts that exactly one part comes back.
            MmsContent back = MmsBuilder.BuildXmlToContent(mms.GetMessage(id).Content).Single();
            Assert.Equal("本月保养八折", back.ContentString);
            Assert.Equal("MMS " + id + " 13800000015 Delivered", Plugin.WaitFor("MMS " + id));
        }

        [Fact]
        public void MmsPartContentIsReplacedNotAppended()
        {
            var builder = new MmsBuilder();
            MmsContent text = MmsContent.CreateFromstring("八折");
            text.ContentType = MmsConst.TEXT;
            text.ContentId = "t1.txt";
            // Content is replaced after creation, so the built XML must carry only "九折".
            text.Content = MmsContent.CreateFromstring("九折").Content;
            builder.AddContent(text);
            Assert.Equal("九折", MmsBuilder.BuildXmlToContent(builder.BuildContentToXml()).Single().ContentString);
        }

        [Fact]
        public void SystemServiceListsTheCentres()
        {
            var sys = new SystemService(Url + "sys");
            // Assert.Equal on sequences also checks the order of the service names.
            Assert.Equal(new[] { "SMSCenter", "MMSCenter", "ClientAccess" }, sys.GetSystemService(App, Pw).Select(s => s.ServiceName));
            Assert.StartsWith("License无效", sys.GetLicenseInfo());
        }

        [Fact]
        public void UnknownMessageIsNull()
        {
            // An unknown id yields null rather than a fault.
            Assert.Null(sms.GetMessage("SMS-none"));
        }
    }
}
