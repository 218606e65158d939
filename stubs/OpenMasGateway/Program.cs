// Stand-in for the OpenMas SMS/MMS gateway that 005_OpenMas calls (SOAP 1.1 over HTTP on /sms, /mms, /sys).
// It keeps the applications of apps.txt, the messages, tasks and delivery reports in memory, sends each
// message when it is due (now, at its expectSendTime, or at each run of a task), reports delivery to the
// application's plugin URL, and takes inbound messages from handsets as form POSTs on /mo/sms and /mo/mms.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Security;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml;
using System.Xml.Linq;

class App { public string Id, Password, Prefix, PluginUrl; }

class Msg
{
    public string Id, Kind, AppId, From, Subject, Content, Url, ExtendCode;
    public string[] To;
    public DateTime ReceivedTime, Due;
    public bool Done;
}

class Job
{
    public string Id, Kind, AppId, Subject, Content, ExtendCode;
    public string[] To;
    public string PeriodType;
    public int Month, Day, Hour, Minute, Second;
    public DayOfWeek Week;
    public DateTime Begin = DateTime.MinValue, End = DateTime.MaxValue, Next;
}

class Fault : Exception { public Fault(string m) : base(m) { } }

static class Gateway
{
    const string Soap = "http://schemas.xmlsoap.org/soap/envelope/";
    const string Dc = "http://schemas.datacontract.org/2004/07/OpenMas";
    const string Xsi = "http://www.w3.org/2001/XMLSchema-instance";
    const string PluginNs = "http://openmas.meltato.com/plugin";
    static readonly object Lock = new object();
    static readonly Dictionary<string, App> Apps = new Dictionary<string, App>();
    static readonly Dictionary<string, Msg> Messages = new Dictionary<string, Msg>();
    static readonly Dictionary<string, Job> Jobs = new Dictionary<string, Job>();
    static readonly HttpClient Http = new HttpClient { Timeout = TimeSpan.FromSeconds(10) };
    static readonly DateTime Started = DateTime.Now;
    static Thread scheduler;
    static int seq;

    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 18005;
        string appsFile = args.Length > 1 ? args[1] : Path.Combine(AppContext.BaseDirectory, "apps.txt");
        foreach (string line in File.ReadAllLines(appsFile))
        {
            string[] f = line.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            if (f.Length < 3 || f[0].StartsWith("#")) continue;
            Apps[f[0]] = new App { Id = f[0], Password = f[1], Prefix = f[2], PluginUrl = f.Length > 3 ? f[3] : "" };
        }
        scheduler = new Thread(Schedule) { IsBackground = true, Name = "Scheduler" };
        scheduler.Start();
        var listener = new HttpListener();
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        listener.Start();
        Console.WriteLine("OpenMas gateway stand-in on 127.0.0.1:" + port + ", " + Apps.Count + " applications");
        while (true)
        {
            HttpListenerContext ctx = listener.GetContext();
            ThreadPool.QueueUserWorkItem(_ => Handle(ctx));
        }
    }

    static void Handle(HttpListenerContext ctx)
    {
        string path = ctx.Request.Url.AbsolutePath.TrimEnd('/').ToLowerInvariant();
        string body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
        int status = 200;
        string reply, type = "text/xml; charset=utf-8";
        try
        {
            if (ctx.Request.HttpMethod == "GET") { reply = "OpenMas gateway stand-in"; type = "text/plain"; }
            else if (path.StartsWith("/mo/")) { reply = Inbound(path.Substring(4).ToUpperInvariant(), body); type = "text/plain"; }
            else reply = Dispatch(path, body);
        }
        catch (Fault e) { status = 500; reply = Envelope("<s:Fault><faultcode>s:Client</faultcode><faultstring xml:lang=\"zh-CN\">" + SecurityElement.Escape(e.Message) + "</faultstring></s:Fault>"); }
        catch (Exception e) { status = 500; reply = Envelope("<s:Fault><faultcode>s:Server</faultcode><faultstring>" + SecurityElement.Escape(e.Message) + "</faultstring></s:Fault>"); }
        byte[] bytes = Encoding.UTF8.GetBytes(reply);
        ctx.Response.StatusCode = status;
        ctx.Response.ContentType = type;
        ctx.Response.ContentLength64 = bytes.Length;
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
        ctx.Response.Close();
    }

    static string Envelope(string inner)
    {
        return "<s:Envelope xmlns:s=\"" + Soap + "\"><s:Body>" + inner + "</s:Body></s:Envelope>";
    }

    // One SOAP call: the body's first element names the operation, its children are the parameters.
    static string Dispatch(string path, string body)
    {
        XElement op = XDocument.Parse(body).Root.Element(XName.Get("Body", Soap)).Elements().First();
        string name = op.Name.LocalName, ns = op.Name.NamespaceName;
        Func<string, XElement> p = n => op.Elements().FirstOrDefault(e => e.Name.LocalName == n);
        Func<string, string> s = n => p(n) == null || p(n).Attribute(XName.Get("nil", Xsi)) != null ? null : p(n).Value;
        string kind = path == "/mms" ? "MMS" : "SMS";
        string result;
        switch (path + "/" + name)
        {
            case "/sms/SendMessage3": case "/sms/SendMessage4": case "/sms/SendWapPush1": case "/sms/SendWapPush2":
            case "/mms/SendMessage3": case "/mms/SendMessage4":
                Check(s("applicationId"), s("password"));
                result = Text(Accept(new Msg
                {
                    Kind = kind, AppId = s("applicationId"), To = Addresses(p("destinationAddresses")), Subject = s("subject"),
                    Content = kind == "MMS" ? Masmms(s("content")) : s("message"), Url = s("url"), ExtendCode = s("extendCode"),
                    From = s("extendCode"), Due = p("expectSendTime") == null ? DateTime.Now : Time(s("expectSendTime"))
                }));
                break;
            case "/sms/GetMessage": case "/mms/GetMessage":
                Msg m;
                lock (Lock) Messages.TryGetValue(s("messageId") ?? "", out m);
                result = m == null || m.Kind != kind ? null : MessageXml(m);
                break;
            case "/sms/AddTask1": case "/sms/AddTask2": case "/mms/AddTask3": case "/mms/AddTask4":
                Check(s("applicationId"), s("password"));
                result = Text(AddJob(new Job
                {
                    Kind = kind, AppId = s("applicationId"), To = Addresses(p("destinationAddresses")), Subject = s("subject"),
                    Content = kind == "MMS" ? Masmms(s("content")) : s("message"), ExtendCode = s("extendCode"),
                    PeriodType = s("periodType"), Month = Int(p("periodValue"), "month"), Day = Int(p("periodValue"), "day"),
                    Week = (DayOfWeek)Enum.Parse(typeof(DayOfWeek), Field(p("periodValue"), "week") ?? "Sunday"),
                    Hour = Int(p("periodTime"), "hour"), Minute = Int(p("periodTime"), "minute"), Second = Int(p("periodTime"), "second"),
                    Begin = p("beginTime") == null ? DateTime.MinValue : Time(s("beginTime")),
                    End = p("endTime") == null ? DateTime.MaxValue : Time(s("endTime"))
                }));
                break;
            case "/sms/RemoveTask": case "/mms/RemoveTask":
                lock (Lock)
                    if (!Jobs.Remove(s("taskId") ?? "")) throw new Fault("任务不存在：" + s("taskId"));
                result = null;
                break;
            case "/sys/GetSystemService":
                Check(s("applicationId"), s("password"));
                result = Services();
                break;
            case "/sys/GetLicenseInfo":
                // A fixed licence-invalid text is returned whatever the request holds, where the
                // real gateway reports its licence.
                result = Text("License无效：本网关未获授权");
                break;
            default:
                throw new Fault("未知操作：" + path + " " + name);
        }
        // RemoveTask has no result; an unknown message id gives a nil result.
        string tag = name + "Result";
        return Envelope("<" + name + "Response xmlns=\"" + ns + "\">" +
                        (result == null ? (name == "GetMessage" ? "<" + tag + " i:nil=\"true\" xmlns:i=\"" + Xsi + "\"/>" : "")
                                        : "<" + tag + " xmlns:a=\"" + Dc + "\" xmlns:i=\"" + Xsi + "\">" + result + "</" + tag + ">") +
                        "</" + name + "Response>");
    }

    static string Text(string v) { return SecurityElement.Escape(v); }

    static void Check(string appId, string password)
    {
        App a;
        if (appId == null || !Apps.TryGetValue(appId, out a) || a.Password != password)
            throw new Fault("应用ID或密码错误：" + appId);
    }

    static string[] Addresses(XElement e)
    {
        string[] to = e == null ? new string[0] : e.Elements().Select(x => x.Value.Trim()).Where(x => x != "").ToArray();
        if (to.Length == 0) throw new Fault("接收地址不能为空");
        return to;
    }

    // The MMS content must be masmms XML with at least one part.
    static string Masmms(string content)
    {
        try
        {
            if (XDocument.Parse(content ?? "").Descendants().Any(e => e.Name.LocalName.ToLowerInvariant() == "content")) return content;
        }
        catch (XmlException) { }
        throw new Fault("彩信内容格式错误");
    }

    static DateTime Time(string v)
    {
        DateTime t = XmlConvert.ToDateTime(v, XmlDateTimeSerializationMode.RoundtripKind);
        return t.Kind == DateTimeKind.Utc ? t.ToLocalTime() : DateTime.SpecifyKind(t, DateTimeKind.Local);
    }

    static string Field(XElement e, string n)
    {
        XElement f = e == null ? null : e.Elements().FirstOrDefault(x => x.Name.LocalName == n);
        return f == null ? null : f.Value;
    }

    static int Int(XElement e, string n) { return int.Parse(Field(e, n) ?? "0"); }

    static string NewId(string prefix)
    {
        return prefix + DateTime.Now.ToString("yyyyMMdd") + Interlocked.Increment(ref seq).ToString("D6");
    }

    static string Accept(Msg m)
    {
        m.Id = NewId(m.Kind);
        m.ReceivedTime = DateTime.Now;
        lock (Lock) Messages[m.Id] = m;
        return m.Id;
    }

    // A task gets an id when it has a next run inside its validity; otherwise "-1".
    static string AddJob(Job j)
    {
        bool ok = j.End > j.Begin && (j.PeriodType == "Day" || j.PeriodType == "Week" ||
                  (j.PeriodType == "Month" && j.Day > 0) || (j.PeriodType == "Year" && j.Month > 0 && j.Day > 0));
        if (!ok) return "-1";
        j.Next = NextRun(j, DateTime.Now);
        if (j.Next == DateTime.MaxValue) return "-1";
        j.Id = NewId("TASK");
        lock (Lock) Jobs[j.Id] = j;
        return j.Id;
    }

    static DateTime NextRun(Job j, DateTime after)
    {
        if (j.Begin > after) after = j.Begin;
        for (DateTime d = after.Date; d <= after.Date.AddYears(4); d = d.AddDays(1))
        {
            bool match = j.PeriodType == "Day" || (j.PeriodType == "Week" && d.DayOfWeek == j.Week) ||
                         (j.PeriodType == "Month" && d.Day == j.Day) ||
                         (j.PeriodType == "Year" && d.Month == j.Month && d.Day == j.Day);
            DateTime at = d.AddHours(j.Hour).AddMinutes(j.Minute).AddSeconds(j.Second);
            if (match && at > after) return at <= j.End ? at : DateTime.MaxValue;
        }
        return DateTime.MaxValue;
    }

    // Sends what is due: accepted messages at their time, tasks at each run.
    static void Schedule()
    {
        while (true)
        {
            var due = new List<Msg>();
            lock (Lock)
            {
                DateTime now = DateTime.Now;
                due.AddRange(Messages.Values.Where(m => !m.Done && m.Due <= now));
                foreach (Job j in Jobs.Values.Where(j => j.Next <= now))
                {
                    var m = new Msg { Id = NewId(j.Kind), Kind = j.Kind, AppId = j.AppId, To = j.To, Subject = j.Subject, Content = j.Content,
                                      ExtendCode = j.ExtendCode, From = j.ExtendCode, ReceivedTime = now, Due = now };
                    Messages[m.Id] = m;
                    due.Add(m);
                    j.Next = NextRun(j, now);
                }
                foreach (Msg m in due) m.Done = true;
            }
            foreach (Msg m in due) Deliver(m);
            Thread.Sleep(500);
        }
    }

    // A handset number is eleven digits starting with 1; anything else cannot be delivered.
    static void Deliver(Msg m)
    {
        foreach (string to in m.To)
        {
            // No message reaches a handset: delivery is judged only by the number's form, so
            // 12345678901 passes and +8612345678901 fails, where the real gateway reports the
            // network's outcome.
            bool ok = Regex.IsMatch(to, @"^1\d{10}$");
            string report = "<deliveryReport xmlns:a=\"" + Dc + "\">" +
                            Prop("MessageDeliveryStatus", ok ? "Delivered" : "DeliveryFailed") + Prop("MessageId", m.Id) +
                            Prop("ReceivedAddress", to) + Prop("SendAddress", m.From) + Prop("StatusCode", ok ? "DELIVRD" : "UNDELIV") +
                            "</deliveryReport>";
            Console.WriteLine(m.Id + " -> " + to + (ok ? " Delivered" : " DeliveryFailed"));
            string contract = m.Kind == "MMS" ? "IMmsDeliveryReportReciever" : "ISmsDeliveryReportReciever";
            Notify(m.AppId, contract, "Notify" + (m.Kind == "MMS" ? "Mms" : "Sms") + "DeliveryReport", report);
        }
    }

    static void Notify(string appId, string contract, string op, string inner)
    {
        App a;
        if (!Apps.TryGetValue(appId, out a) || a.PluginUrl == "") return;
        var req = new HttpRequestMessage(HttpMethod.Post, a.PluginUrl)
        {
            Content = new StringContent(Envelope("<" + op + " xmlns=\"" + PluginNs + "\">" + inner + "</" + op + ">"), Encoding.UTF8, "text/xml")
        };
        req.Headers.Add("SOAPAction", "\"" + PluginNs + "/" + contract + "/" + op + "\"");
        try { Http.Send(req).Dispose(); }
        catch (Exception e) { Console.WriteLine("plugin " + a.PluginUrl + " unreachable: " + e.Message); }
    }

    // A handset sends to the application whose extend-code prefix begins the number it dialled.
    static string Inbound(string kind, string body)
    {
        // Form posts on /mo/sms and /mo/mms take the place of messages arriving from handsets over
        // the mobile network.
        var f = body.Split('&').Select(x => x.Split(new[] { '=' }, 2))
                    .ToDictionary(x => WebUtility.UrlDecode(x[0]), x => x.Length > 1 ? WebUtility.UrlDecode(x[1]) : "");
        string to = f.ContainsKey("to") ? f["to"] : "";
        App a = Apps.Values.FirstOrDefault(x => to.StartsWith(x.Prefix));
        if (a == null || (kind != "SMS" && kind != "MMS")) throw new Fault("没有对应的应用：" + to);
        var m = new Msg { Kind = kind, AppId = a.Id, From = f.ContainsKey("from") ? f["from"] : "", To = new[] { to }, ExtendCode = to,
                          Subject = f.ContainsKey("subject") ? f["subject"] : null,
                          Content = f.ContainsKey("content") ? f["content"] : "", Done = true };
        string id = Accept(m);
        Notify(a.Id, kind == "MMS" ? "IMmsReciever" : "ISmsReciever", kind == "MMS" ? "NotifyMms" : "NotifySms",
               "<messageId>" + id + "</messageId>");
        return id;
    }

    static string Prop(string name, string value)
    {
        string tag = "a:_x003C_" + name + "_x003E_k__BackingField";
        return value == null ? "<" + tag + " i:nil=\"true\" xmlns:i=\"" + Xsi + "\"/>" : "<" + tag + ">" + SecurityElement.Escape(value) + "</" + tag + ">";
    }

    // SmsMessage / MmsMessage as the data contract serializer writes them: backing fields, alphabetical.
    static string MessageXml(Msg m)
    {
        string x = Prop("ApplicationId", m.AppId) + Prop("Content", m.Content) + Prop("ExtendCode", m.ExtendCode) + Prop("From", m.From) + Prop("Id", m.Id);
        if (m.Kind == "MMS") x += Prop("Priority", "Normal");
        x += Prop("ReceivedTime", XmlConvert.ToString(m.ReceivedTime, XmlDateTimeSerializationMode.RoundtripKind));
        if (m.Kind == "MMS") x += Prop("Subject", m.Subject);
        x += Prop("To", string.Join(",", m.To));
        return x;
    }

    // The running services of this process: its message centres and the access point.
    static string Services()
    {
        Process me = Process.GetCurrentProcess();
        int pending;
        lock (Lock) pending = Messages.Values.Count(m => !m.Done);
        var sb = new StringBuilder();
        foreach (string svc in new[] { "SMSCenter", "MMSCenter", "ClientAccess" })
        {
            string threads = svc == "ClientAccess" ? "<a:ThreadEntity><a:_isRunning>true</a:_isRunning><a:_threadName>HttpListener</a:_threadName></a:ThreadEntity>"
                : "<a:ThreadEntity><a:_isRunning>" + (scheduler.IsAlive ? "true" : "false") + "</a:_isRunning><a:_threadName>Scheduler(" + pending + ")</a:_threadName></a:ThreadEntity>";
            // All three services report this one process's CPU share, memory and start time.
            double cpu = me.TotalProcessorTime.TotalSeconds / Math.Max(1, (DateTime.Now - Started).TotalSeconds) / Environment.ProcessorCount * 100;
            sb.Append("<a:SystemServiceInfo><a:_cpuPercent>" + (int)cpu + "</a:_cpuPercent><a:_createTime>" + Started.ToString("yyyy-MM-dd HH:mm:ss") +
                      "</a:_createTime><a:_memorySize>" + me.WorkingSet64 + "</a:_memorySize><a:_serverName>" + SecurityElement.Escape(Environment.MachineName) +
                      "</a:_serverName><a:_serviceName>" + svc + "</a:_serviceName><a:_serviceThreads>" + threads + "</a:_serviceThreads><a:_totalCpuTime>" +
                      (long)me.TotalProcessorTime.TotalSeconds + "</a:_totalCpuTime></a:SystemServiceInfo>");
        }
        return sb.ToString();
    }
}
