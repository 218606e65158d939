// Stand-in for the SMS service's HTTP form API that 006_SendMessage posts to: POST /api.php with
// username, password and, to send, method=sendsms, mobile (comma list) and msg (one text for all
// numbers, or one per number). Answers <response><error>code</error>...</response>.
// Codes: 0 ok, 1 account missing, 2 wrong user or password, 3 account expired, 4 bad mobile or msg,
// 5 unknown method, 6 balance too low. Balances and sent messages live in its own store.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Text.RegularExpressions;

class Account { public string Password; public long Balance; public DateTime? Expiry; }

static class Program
{
    static readonly object gate = new object();
    // User names match whatever their case (the club's account screen upper-cases what is typed).
    static readonly Dictionary<string, Account> accounts = new Dictionary<string, Account>(StringComparer.OrdinalIgnoreCase);
    static string store;
    static long lastId;

    static void Main(string[] args)
    {
        string dir = AppContext.BaseDirectory;
        string port = Environment.GetEnvironmentVariable("SMSAPI_PORT") ?? "18006";
        store = Environment.GetEnvironmentVariable("SMSAPI_STORE") ?? "/tmp/mc-smsapi";
        Directory.CreateDirectory(store);
        string seed = args.Length > 0 ? args[0] : Path.Combine(dir, "accounts.txt");
        Load(seed);
        var listener = new HttpListener();
        listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
        listener.Start();
        Console.WriteLine("SMS API stand-in on 127.0.0.1:" + port + ", store " + store);
        while (true)
        {
            var ctx = listener.GetContext();
            string reply;
            try
            {
                string body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
                reply = Handle(Parse(body));
            }
            catch (Exception ex) { reply = "<response><error>9</error></response>"; Console.WriteLine(ex); }
            byte[] b = Encoding.UTF8.GetBytes(reply);
            ctx.Response.ContentType = "text/xml; charset=utf-8";
            ctx.Response.ContentLength64 = b.Length;
            ctx.Response.OutputStream.Write(b, 0, b.Length);
            ctx.Response.Close();
        }
    }

    // Seeds accounts from the list, then takes balances from the store where it has them.
    static void Load(string seed)
    {
        foreach (var line in File.ReadAllLines(seed))
        {
            var f = line.Split((char[])null, StringSplitOptions.RemoveEmptyEntries);
            if (f.Length < 3 || f[0].StartsWith("#")) continue;
            accounts[f[0]] = new Account { Password = f[1], Balance = long.Parse(f[2]),
                Expiry = f.Length > 3 ? DateTime.Parse(f[3]) : (DateTime?)null };
        }
        string bal = Path.Combine(store, "balances.tsv");
        if (File.Exists(bal))
            foreach (var line in File.ReadAllLines(bal))
            {
                var f = line.Split('\t');
                if (f.Length == 2 && accounts.ContainsKey(f[0])) accounts[f[0]].Balance = long.Parse(f[1]);
            }
        string msgs = Path.Combine(store, "messages.tsv");
        if (File.Exists(msgs)) lastId = File.ReadLines(msgs).Count();
    }

    static Dictionary<string, string> Parse(string body)
    {
        var d = new Dictionary<string, string>();
        foreach (var pair in body.Split('&', StringSplitOptions.RemoveEmptyEntries))
        {
            int eq = pair.IndexOf('=');
            string k = WebUtility.UrlDecode(eq < 0 ? pair : pair.Substring(0, eq));
            d[k] = eq < 0 ? "" : WebUtility.UrlDecode(pair.Substring(eq + 1));
        }
        return d;
    }

    static string Get(Dictionary<string, string> d, string k) => d.TryGetValue(k, out var v) ? v : "";

    static string Error(int code) => "<response><error>" + code + "</error></response>";

    // Billed messages for one text: up to 70 characters is one, longer texts go by 65.
    static int Segments(string text) => text.Length <= 70 ? 1 : (text.Length + 64) / 65;

    static string Handle(Dictionary<string, string> q)
    {
        string user = Get(q, "username"), pass = Get(q, "password"), method = Get(q, "method");
        if (user == "" || pass == "") return Error(1);
        lock (gate)
        {
            if (!accounts.TryGetValue(user, out var acct) || acct.Password != pass) return Error(2);
            if (acct.Expiry.HasValue && acct.Expiry.Value < DateTime.Today) return Error(3);
            if (method == "")
                return "<response><error>0</error><remainder>" + acct.Balance + "</remainder></response>";
            if (method != "sendsms") return Error(5);
            string[] mobiles = Get(q, "mobile").Split(',');
            string[] texts = Get(q, "msg").Split(',');
            if (mobiles.Any(m => !Regex.IsMatch(m, @"^1\d{10}$"))) return Error(4);
            if (texts.Any(t => t == "") || (texts.Length != 1 && texts.Length != mobiles.Length)) return Error(4);
            string TextFor(int i) => texts.Length == 1 ? texts[0] : texts[i];
            long cost = Enumerable.Range(0, mobiles.Length).Sum(i => (long)Segments(TextFor(i)));
            if (cost > acct.Balance) return Error(6);
            acct.Balance -= cost;
            var lines = new List<string>();
            for (int i = 0; i < mobiles.Length; i++)
                lines.Add(string.Join("\t", ++lastId, DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"), user,
                    mobiles[i], Segments(TextFor(i)), TextFor(i).Replace('\t', ' ').Replace('\n', ' ').Replace('\r', ' ')));
            File.AppendAllLines(Path.Combine(store, "messages.tsv"), lines);
            File.WriteAllLines(Path.Combine(store, "balances.tsv"),
                accounts.Select(a => a.Key + "\t" + a.Value.Balance));
            return Error(0);
        }
    }
}
