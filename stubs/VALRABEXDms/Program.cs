// Stand-in for the dealer system's web service that 002_VALRABEX posts to (the HttpSvr and HttpSvr2
// addresses of its Sys\setting.ini). Requests are form posts whose double-byte characters are sent
// as GBK %XX%YY; "action" names the job. Replies are UTF-8: XML <response><result>success|fail
// </result>[<errorcode>..</errorcode>]<TABLE><FIELD>..</FIELD>..</TABLE>..</response> on /xml,
// fixed-width text on /text: an 8-digit record count, then per record "\0TABLE\0" and the fields
// padded to the byte widths that the [TABLE] section of DataDefine.dat gives.
// loginASC checks user, password and station against users.tsv and opens a session (cookie); every
// other action needs one. Vehicles asked for by STARTTIMESTART/STARTTIMEEND are those created or
// brought in for repair in that time. Answers come from the tab-separated tables in data/ (its own store).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Security;
using System.Text;

/// <summary>
/// Fields match case-insensitively and a missing field reads as empty, so filters treat absent
/// columns as blank.
/// </summary>
class Row : Dictionary<string, string>
{
    public Row() : base(StringComparer.OrdinalIgnoreCase) { }
    public string Get(string k) => TryGetValue(k, out var v) ? v : "";
}

static class Program
{
    /// <summary>
    /// Each .tsv becomes a table named by its file; cols keeps header order for Lines, layout the
    /// fixed-width fields per section.
    /// </summary>
    static readonly Dictionary<string, List<Row>> db = new Dictionary<string, List<Row>>(StringComparer.OrdinalIgnoreCase);
    static readonly Dictionary<string, List<string>> cols = new Dictionary<string, List<string>>(StringComparer.OrdinalIgnoreCase);
    static readonly Dictionary<string, List<KeyValuePair<string, int>>> layout = new Dictionary<string, List<KeyValuePair<string, int>>>(StringComparer.OrdinalIgnoreCase);
    /// <summary>
    /// Maps session id to the login station; requests check the id, but no answer is filtered by
    /// station.
    /// </summary>
    static readonly Dictionary<string, string> sessions = new Dictionary<string, string>();
    static Encoding gbk;

    static void Main(string[] args)
    {
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
        gbk = Encoding.GetEncoding("GBK");
        string dataDir = args[0], define = args[1];
        string port = Environment.GetEnvironmentVariable("VALRABEXDMS_PORT") ?? "18002";
        foreach (var f in Directory.GetFiles(dataDir, "*.tsv")) Load(f);
        ReadLayout(define);
        var listener = new HttpListener();
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        listener.Start();
        Console.WriteLine("DMS web service stand-in on 127.0.0.1:" + port);
        while (true)
        {
            var ctx = listener.GetContext();
            string reply;
            try
            {
                var ms = new MemoryStream();
                ctx.Request.InputStream.CopyTo(ms);
                var p = Parse(Encoding.ASCII.GetString(ms.ToArray()));
                // The path alone picks the format: one ending in /text, trailing slash ignored,
                // gets fixed-width text, any other XML.
                bool text = ctx.Request.Url.AbsolutePath.TrimEnd('/').EndsWith("/text");
                reply = Handle(p, text, ctx);
            }
            catch (Exception ex) { reply = Fail("-6001"); Console.WriteLine(ex); }
            byte[] b = Encoding.UTF8.GetBytes(reply);
            ctx.Response.ContentType = "text/plain; charset=utf-8";
            ctx.Response.ContentLength64 = b.Length;
            ctx.Response.OutputStream.Write(b, 0, b.Length);
            ctx.Response.Close();
        }
    }

    static void Load(string file)
    {
        var lines = File.ReadAllLines(file, Encoding.UTF8).Where(l => l.Trim() != "" && !l.StartsWith("#")).ToList();
        var head = lines[0].Split('\t').Select(h => h.Trim()).ToList();
        string name = Path.GetFileNameWithoutExtension(file);
        cols[name] = head;
        db[name] = lines.Skip(1).Select(l =>
        {
            var f = l.Split('\t');
            var r = new Row();
            for (int i = 0; i < head.Count; i++) r[head[i]] = i < f.Length ? f[i].Trim() : "";
            return r;
        }).ToList();
    }

    // The [TABLE] sections of DataDefine.dat: FIELD=byte width, in record order.
    static void ReadLayout(string file)
    {
        List<KeyValuePair<string, int>> cur = null;
        foreach (var raw in File.ReadAllLines(file))
        {
            string l = raw.Trim();
            if (l.StartsWith("[")) { cur = new List<KeyValuePair<string, int>>(); layout[l.Trim('[', ']')] = cur; continue; }
            int eq = l.IndexOf('=');
            if (cur != null && eq > 0 && int.TryParse(l.Substring(eq + 1), out int w))
                cur.Add(new KeyValuePair<string, int>(l.Substring(0, eq).Trim(), w));
        }
    }

    // "a=1&b=%D5%C5" with double-byte characters as GBK %XX%YY; as a form parser reads it, any %XX is a
    // GBK byte and '+' a space; other single-byte characters are as they are.
    static Dictionary<string, string> Parse(string body)
    {
        var p = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        foreach (var pair in body.Split('&'))
        {
            int eq = pair.IndexOf('=');
            if (eq <= 0) continue;
            string v = pair.Substring(eq + 1);
            var bytes = new List<byte>();
            for (int i = 0; i < v.Length; i++)
            {
                // Bytes are gathered first and decoded in one GBK pass, so a two-byte character
                // sent as two %XX pairs joins up; a bad % escape stays literal.
                if (v[i] == '%' && i + 2 < v.Length && byte.TryParse(v.Substring(i + 1, 2), NumberStyles.HexNumber, null, out byte b)) { bytes.Add(b); i += 2; }
                else bytes.Add(v[i] == '+' ? (byte)' ' : (byte)v[i]);
            }
            p[pair.Substring(0, eq).Trim()] = gbk.GetString(bytes.ToArray());
        }
        return p;
    }

    static string Fail(string code) =>
        "<?xml version=\"1.0\" encoding=\"UTF-8\"?><response><result>fail</result><errorcode>" + code + "</errorcode></response>";

    static string Handle(Dictionary<string, string> p, bool text, HttpListenerContext ctx)
    {
        string action = p.TryGetValue("action", out var a) ? a : "";
        if (action == "loginASC") return Login(p, ctx);
        var cookie = ctx.Request.Cookies["DMSSESSION"];
        string station;
        lock (sessions) if (cookie == null || !sessions.TryGetValue(cookie.Value, out station)) return Fail("-6007");
        switch (action)
        {
            case "BrandSeriesModel_Para": return Xml(text, ("TM_BRAND", T("brands")), ("TM_SERIES", T("series")), ("TM_MODEL", T("models")));
            case "Repair_Type_Query": return Xml(text, ("TM_REPAIR_TYPE", T("repair_types")));
            case "Employee_Query": return Xml(text, ("TM_EMPLOYEE", T("employees").Where(r => Blank(p, "IS_DIMISSION") || r.Get("IS_DIMISSION") == p["IS_DIMISSION"])));
            case "Duty_Query": return Xml(text, ("TM_DUTY_POSITION", T("positions")));
            case "Dpt_Query": return Xml(text, ("TM_ASC_DEPT", T("depts")));
            case "Storage_Query": return Xml(text, ("TM_STORAGE", T("storages")));
            case "Booking_Type_Query": return Xml(text, ("TM_BOOKING_TYPE", T("booking_types")));
            // A vehicle matches if it was created in the range or if any of its orders started in
            // it; with no range both tests pass.
            case "Report_VehicleAndOwnerInfo":
                return Text(text, "TT_VEHICLE_OWNER", T("vehicles").Where(r => Like(p, "LICENSE", r) && Like(p, "VIN", r)
                    && (Between(r.Get("create_date"), p, "STARTTIMESTART", "STARTTIMEEND")
                        || T("repair_orders").Any(o => o.Get("vin") == r.Get("vin") && Between(o.Get("start_time"), p, "STARTTIMESTART", "STARTTIMEEND")))));
            case "Report_BalanceQuery":
                return Text(text, "TT_RO_BALNACED_ACCOUNTS", Orders().Where(r => r.Get("balance_no") != "" && Like(p, "VIN", r)
                    && Like(p, "LICENSE", r) && Like(p, "RO_NO", r) && Between(r.Get("balance_time"), p, "BEGINBALANCE_TIME", "BALANCE_TIME")));
            case "Report_RepairQuery":
                return Text(text, "TT_BALANCE_ACCOUNTS", Orders().Where(r => r.Get("balance_no") != "" && Between(r.Get("start_time"), p, "BEGIN_TIME", "END_TIME")));
            case "Report_FeeQuery":
                return Text(text, "TT_PRODUCTIVE_VALUE", Orders().Where(r => r.Get("balance_no") != "" && Between(r.Get("balance_time"), p, "FOR_BALANCE_TIME_BEGIN", "FOR_BALANCE_TIME_END")));
            case "Report_RepairItemQuery":
                return Text(text, "TT_REPAIR_ITEM_COUNT", Lines("labour", Orders().Where(r => r.Get("balance_no") != "" && Between(r.Get("start_time"), p, "BEGIN_DATE", "END_DATE"))));
            case "Report_RepairPartQuery":
                return Text(text, "TT_REPAIR_PARTS", Lines("parts", Orders().Where(r => r.Get("balance_no") != "" && Between(r.Get("balance_time"), p, "BEGIN_DATE", "END_DATE"))));
            case "Report_TracingTask":
                return Text(text, "TT_TRACING_TASK", Orders().Where(r => r.Get("delivery_date") != "" && Between(r.Get("delivery_date"), p, "DELIVERY_DATE_BEGIN", "DELIVERY_DATE_END")));
            case "RO_UnsettledQuery":
                return Xml(text, ("TT_BALANCE_ACCOUNTS", Orders().Where(r => r.Get("balance_no") == "" && Between(r.Get("start_time"), p, "BEGIN_TIME", "END_TIME")).Select(Unsettled)));
            case "Settlement_NegFareQueryDetail":
                var ro = Orders().Where(r => r.Get("balance_no") != "" && r.Get("balance_no") == p.GetValueOrDefault("BALANCE_NO")).ToList();
                return Xml(text, ("TT_BALANCE_LABOUR", Lines("labour", ro)), ("TT_BALANCE_REPAIR_PARTS", Lines("parts", ro)));
            case "Discount_Query":
                return Xml(text, ("QueryDiscountDB", Orders().Where(r => r.Get("balance_no") != "" && Between(r.Get("balance_time"), p, "BALANCE_TIME_BEGIN", "BALANCE_TIME_END"))
                    .Select(r => Pick(r, "BALANCE_NO", "RO_NO", "LICENSE", "LABOUR_AMOUNT_DISCOUNT", "REPAIR_PART_DISCOUNT"))));
            case "Report_AscMonthly":
                return Xml(text, ("TM_ASC_NEW_MONTHLY_REPORT", Month(T("monthly_reports"), p)));
            case "Report_PartPeriod":
                return Xml(text, ("TT_PART_PERIOD_REPORT", Month(T("part_periods"), p)));
            case "Part_StockQuery":
                return Xml(text, ("TM_PART_STOCK", T("part_stock").Where(r => Blank(p, "LAST_STOCK_OUT") || Cmp(r.Get("LAST_STOCK_OUT"), p["LAST_STOCK_OUT"]) < 0)));
            case "Booking_Query":
                return Xml(text, ("TT_BOOKING_ORDER", T("booking_orders").Where(r => (Blank(p, "BOOKING_TYPE") || r.Get("BOOKING_TYPE") == p["BOOKING_TYPE"])
                    && Between(r.Get("BOOKING_DATE"), p, "BEGIN_TIME", "END_TIME"))));
        }
        return Fail("-6006");
    }

    static string Login(Dictionary<string, string> p, HttpListenerContext ctx)
    {
        string user = p.GetValueOrDefault("username", ""), pwd = p.GetValueOrDefault("password", ""), fac = p.GetValueOrDefault("factoryid", "");
        // Failure codes in order: missing user or password -6002, no user for that station -6003,
        // disabled -6004, wrong password -6005.
        if (user == "" || pwd == "") return Fail("-6002");
        var u = T("users").FirstOrDefault(r => r.Get("username") == user && r.Get("factoryid") == fac);
        if (u == null) return Fail("-6003");
        if (u.Get("enabled") != "1") return Fail("-6004");
        if (u.Get("password") != pwd) return Fail("-6005");
        string id = Guid.NewGuid().ToString("N");
        lock (sessions) sessions[id] = fac;
        ctx.Response.AppendHeader("Set-Cookie", "DMSSESSION=" + id + "; Path=/");
        return "<?xml version=\"1.0\" encoding=\"UTF-8\"?><response><result>success</result></response>";
    }

    static List<Row> T(string name) => db.TryGetValue(name, out var t) ? t : new List<Row>();
    static bool Blank(Dictionary<string, string> p, string k) => !p.TryGetValue(k, out var v) || v.Trim() == "";
    static bool Like(Dictionary<string, string> p, string k, Row r) => Blank(p, k) || r.Get(k).IndexOf(p[k].Trim(), StringComparison.OrdinalIgnoreCase) >= 0;
    /// <summary>
    /// Compares ordinally on the first 10 characters, so a timestamp equals its bare 10-character
    /// day and order holds only for matching formats.
    /// </summary>
    static int Cmp(string a, string b) => string.CompareOrdinal(a.Length > 10 ? a.Substring(0, 10) : a, b.Length > 10 ? b.Substring(0, 10) : b);
    static bool Between(string v, Dictionary<string, string> p, string from, string to) =>
        (Blank(p, from) || Cmp(v, p[from].Trim()) >= 0) && (Blank(p, to) || Cmp(v, p[to].Trim()) <= 0);
    /// <summary>
    /// Year and month are parsed and reprinted, so 05 matches rows stored as 5; an unparsable value
    /// matches nothing.
    /// </summary>
    static IEnumerable<Row> Month(List<Row> t, Dictionary<string, string> p) =>
        t.Where(r => int.TryParse(p.GetValueOrDefault("REPORT_YEAR"), out int y) && int.TryParse(p.GetValueOrDefault("REPORT_MONTH"), out int m)
            && r.Get("REPORT_YEAR") == y.ToString() && r.Get("REPORT_MONTH") == m.ToString());
    static decimal D(string s) => decimal.TryParse(s, NumberStyles.Number, CultureInfo.InvariantCulture, out var d) ? d : 0m;
    static string F2(decimal d) => d.ToString("F2", CultureInfo.InvariantCulture);
    static Row Pick(Row r, params string[] keys) { var n = new Row(); foreach (var k in keys) n[k] = r.Get(k); return n; }

    // Repair orders with what the service works out for them: vehicle and owner, names of codes,
    // line totals (labour = hours x price, parts = quantity x price) and the amounts they make.
    static IEnumerable<Row> Orders()
    {
        foreach (var o in T("repair_orders"))
        {
            var r = new Row();
            foreach (var kv in o) r[kv.Key] = kv.Value;
            var v = T("vehicles").FirstOrDefault(x => x.Get("vin") == o.Get("vin")) ?? new Row();
            foreach (var k in new[] { "license", "owner_no", "owner_name", "model", "engine_no", "deliverer", "deliverer_phone", "deliverer_mobile" }) r[k] = v.Get(k);
            r["ro_type_name"] = T("ro_types").FirstOrDefault(x => x.Get("ro_type") == o.Get("ro_type"))?.Get("ro_type_name") ?? "";
            r["repair_type_name"] = T("repair_types").FirstOrDefault(x => x.Get("REPAIR_TYPE_CODE") == o.Get("repair_type"))?.Get("REPAIR_TYPE_NAME") ?? "";
            r["service_advisor_name"] = T("employees").FirstOrDefault(x => x.Get("EMPLOYEE_NO") == o.Get("service_advisor"))?.Get("EMPLOYEE_NAME") ?? "";
            var lab = T("labour").Where(x => x.Get("ro_no") == o.Get("ro_no")).ToList();
            var par = T("parts").Where(x => x.Get("ro_no") == o.Get("ro_no")).ToList();
            decimal labour = lab.Sum(x => D(x.Get("STD_LABOUR_HOUR")) * D(x.Get("ITEM_PRICE")));
            decimal parts = par.Sum(x => D(x.Get("PART_QUANTITY")) * D(x.Get("PART_SALE_PRICE")));
            // Example: labour 2 x 50 = 100, parts 3 x 10 = 30, sale parts 5, derate 10, cutzero
            // 0.5 gives 124.50.
            decimal total = labour + parts + D(o.Get("sale_part_amount")) + D(o.Get("add_item_amount")) - D(o.Get("derate_amount")) - D(o.Get("cutzero"));
            r["labour_amount"] = F2(labour);
            r["repair_part_amount"] = F2(parts);
            r["repair_amount"] = F2(parts);
            r["total_amount"] = F2(total);
            r["arrearage_amount"] = F2(total - D(o.Get("receive_amount")));
            r["labour_cost"] = F2(lab.Sum(x => D(x.Get("LABOUR_COST"))));
            r["repair_part_cost"] = F2(par.Sum(x => D(x.Get("PART_QUANTITY")) * D(x.Get("COST_PRICE"))));
            yield return r;
        }
    }

    // Labour or parts lines of the given orders, with the order's numbers and the line amounts.
    static IEnumerable<Row> Lines(string table, IEnumerable<Row> orders)
    {
        foreach (var o in orders)
            foreach (var l in T(table).Where(x => x.Get("ro_no") == o.Get("ro_no")))
            {
                var r = new Row();
                foreach (var k in cols[table]) r[k] = l.Get(k);
                r["balance_no"] = o.Get("balance_no");
                r["start_time"] = o.Get("start_time");
                if (table == "labour")
                {
                    r["LABOUR_AMOUNT"] = F2(D(l.Get("STD_LABOUR_HOUR")) * D(l.Get("ITEM_PRICE")));
                    r["LABOUR_HOUR"] = l.Get("STD_LABOUR_HOUR");
                }
                else
                {
                    r["PART_SALE_AMOUNT"] = F2(D(l.Get("PART_QUANTITY")) * D(l.Get("PART_SALE_PRICE")));
                    r["COST_AMOUNT"] = F2(D(l.Get("PART_QUANTITY")) * D(l.Get("COST_PRICE")));
                    r["SALE_PRICE"] = l.Get("PART_SALE_PRICE");
                    r["SALE_AMOUNT"] = r["PART_SALE_AMOUNT"];
                }
                yield return r;
            }
    }

    // An order not yet settled, as the unsettled-order query names its fields.
    static Row Unsettled(Row o)
    {
        var r = new Row();
        r["roNo"] = o.Get("ro_no"); r["roTypeName"] = o.Get("ro_type_name"); r["repairTypeName"] = o.Get("repair_type_name");
        r["serviceAdvisor"] = o.Get("service_advisor_name"); r["startTime"] = o.Get("start_time"); r["ownerNo"] = o.Get("owner_no");
        r["ownerName"] = o.Get("owner_name"); r["license"] = o.Get("license"); r["model"] = o.Get("model");
        r["inMileage"] = o.Get("in_mileage"); r["repairAmount"] = o.Get("total_amount"); r["repairPartCostAmount"] = o.Get("repair_part_amount");
        return r;
    }

    static string Xml(bool text, params (string name, IEnumerable<Row> rows)[] tables)
    {
        if (text) return Fail("-6006");
        var sb = new StringBuilder("<?xml version=\"1.0\" encoding=\"UTF-8\"?><response><result>success</result>");
        foreach (var (name, rows) in tables)
            foreach (var r in rows)
            {
                sb.Append('<').Append(name).Append('>');
                foreach (var kv in r) sb.Append('<').Append(kv.Key).Append('>').Append(SecurityElement.Escape(kv.Value)).Append("</").Append(kv.Key).Append('>');
                sb.Append("</").Append(name).Append('>');
            }
        return sb.Append("</response>").ToString();
    }

    static string Text(bool text, string table, IEnumerable<Row> rows)
    {
        if (!text || !layout.TryGetValue(table, out var fields)) return Fail("-6006");
        var list = rows.ToList();
        // Rows are listed first because the 8-digit count leads; fields follow DataDefine order,
        // not the row's.
        var sb = new StringBuilder(list.Count.ToString("D8"));
        foreach (var r in list)
        {
            sb.Append('\0').Append(table).Append('\0');
            foreach (var f in fields) sb.Append(Pad(r.Get(f.Key), f.Value));
        }
        return sb.ToString();
    }

    // Cuts at a character boundary and pads with spaces to exactly `width` UTF-8 bytes.
    static string Pad(string v, int width)
    {
        while (Encoding.UTF8.GetByteCount(v) > width) v = v.Substring(0, v.Length - 1);
        // Example: width 5 and two 3-byte characters (6 bytes) drops one to 3 bytes and adds 2
        // spaces; empty gives 5 spaces.
        return v + new string(' ', width - Encoding.UTF8.GetByteCount(v));
    }
}
