// Stands in for SQL Server's network side: the TDS 7.4 protocol that System.Data.SqlClient speaks
// (PRELOGIN without TLS, LOGIN7 with SQL logins, SQL batches, RPC, transaction-manager requests).
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

class TdsConnection
{
    readonly NetworkStream net;
    readonly Dictionary<string, string> logins;
    Session session;
    int packetSize = 4096;
    /// <summary>
    /// Each nvarchar column description and the login's collation change carry this one fixed
    /// collation, where SQL Server sends the collation that each database and column really has.
    /// </summary>
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    public TdsConnection(NetworkStream net, Dictionary<string, string> logins) { this.net = net; this.logins = logins; }

    (byte type, byte[] data) ReadMessage()
    {
        var ms = new MemoryStream(); byte type = 0; var head = new byte[8]; bool first = true;
        while (true)
        {
            if (!ReadExact(head, 8)) return (0, null);
            type = head[0];
            // a pooled connection taken again asks for a reset: its #temp tables go
            if (first && (head[1] & 0x18) != 0) session?.Reset();
            first = false;
            int len = (head[2] << 8) | head[3];
            var body = new byte[len - 8];
            if (!ReadExact(body, body.Length)) return (0, null);
            ms.Write(body);
            if ((head[1] & 1) != 0) return (type, ms.ToArray());
        }
    }

    bool ReadExact(byte[] b, int n)
    {
        int o = 0;
        while (o < n) { int r = net.Read(b, o, n - o); if (r <= 0) return false; o += r; }
        return true;
    }

    void Send(byte type, byte[] data)
    {
        int max = packetSize - 8, o = 0; byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - o);
            var p = new byte[n + 8];
            p[0] = type; p[1] = (byte)(o + n >= data.Length ? 1 : 0);
            // Bytes 4 and 5, the SPID, stay zero here, while SQL Server puts its session id in
            // every packet header it sends.
            p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8); p[6] = id++;
            Array.Copy(data, o, p, 8, n);
            net.Write(p); o += n;
        } while (o < data.Length);
    }

    public void Run()
    {
        try
        {
            while (true)
            {
                var (type, data) = ReadMessage();
                if (data == null) break;
                switch (type)
                {
                    case 18: Send(4, PreloginReply()); break;
                    case 16: if (!Login(data)) return; break;
                    case 1: Batch(data); break;
                    case 3: Rpc(data); break;
                    case 14: TransactionManager(data); break;
                    case 6: var w = new W(); w.Done(0x20, 0, 0); Send(4, w.ToArray()); break;
                }
            }
        }
        catch (IOException) { }
        finally { session?.Dispose(); net.Dispose(); }
    }

    static byte[] PreloginReply()
    {
        // VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS
        var w = new W();
        byte[][] vals = { new byte[] { 16, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 } };
        int off = vals.Length * 5 + 1;
        for (int i = 0; i < vals.Length; i++)
        {
            w.B((byte)i); w.B((byte)(off >> 8)); w.B((byte)off); w.B((byte)(vals[i].Length >> 8)); w.B((byte)vals[i].Length);
            off += vals[i].Length;
        }
        w.B(0xFF);
        foreach (var v in vals) w.Bytes(v);
        return w.ToArray();
    }

    static string Field(byte[] d, int at, bool password = false)
    {
        int off = BitConverter.ToUInt16(d, at), len = BitConverter.ToUInt16(d, at + 2) * 2;
        var b = new byte[len]; Array.Copy(d, off, b, 0, len);
        if (password) for (int i = 0; i < len; i++) { int x = b[i] ^ 0xA5; b[i] = (byte)(((x & 0x0F) << 4) | (x >> 4)); }
        return Encoding.Unicode.GetString(b);
    }

    bool Login(byte[] d)
    {
        int requested = BitConverter.ToInt32(d, 8);
        string user = Field(d, 40), pwd = Field(d, 44, true), db = Field(d, 68);
        var w = new W();
        if (!logins.TryGetValue(user.ToLowerInvariant(), out var right) || right != pwd)
        {
            w.Error(18456, 1, 14, $"Login failed for user '{user}'.");
            w.Done(2, 0, 0); Send(4, w.ToArray()); return false;
        }
        if (requested >= 512 && requested <= 32767) packetSize = requested;
        session = new Session(db == "" ? "master" : db);
        w.EnvChange(1, session.Database, "master");
        w.B(0xE3); w.U16(8); w.B(7); w.B(5); w.Bytes(Collation); w.B(0);
        w.EnvChange(2, "us_english", "");
        w.EnvChange(4, packetSize.ToString(), "4096");
        w.B(0xAD); var prog = "Microsoft SQL Server";
        w.U16((ushort)(1 + 4 + 1 + prog.Length * 2 + 4)); w.B(1); w.Bytes(new byte[] { 0x74, 0, 0, 4 });
        w.BVar(prog); w.Bytes(new byte[] { 16, 0, 0x07, 0xD0 });
        w.Done(0, 0, 0);
        Send(4, w.ToArray());
        return true;
    }

    static int SkipHeaders(byte[] d) => d.Length >= 4 && BitConverter.ToInt32(d, 0) is int n && n >= 4 && n < d.Length && BitConverter.ToInt32(d, 4) <= n ? n : 0;

    void Batch(byte[] d)
    {
        int o = SkipHeaders(d);
        var sql = Encoding.Unicode.GetString(d, o, d.Length - o);
        var w = new W();
        var db = session.Database;
        var results = session.Execute(sql);
        if (db != session.Database) w.EnvChange(1, session.Database, db);
        WriteResults(w, results, false);
        Send(4, w.ToArray());
    }

    void WriteResults(W w, List<Result> results, bool inProc)
    {
        for (int i = 0; i < results.Count; i++)
        {
            var r = results[i];
            ushort more = (ushort)(i < results.Count - 1 || inProc ? 1 : 0);
            ushort tx = (ushort)(session.InTransaction ? 4 : 0);
            if (r.Error != null)
            {
                w.Error(r.ErrorNumber, 1, 16, r.Error);
                w.Done((ushort)(inProc ? 0xFF : 0xFD), (ushort)(more | 2 | tx), 0, 0);
                continue;
            }
            if (r.Columns != null) WriteRows(w, r);
            ushort status = (ushort)(more | tx | (r.Count >= 0 ? 0x10 : 0));
            w.Done((ushort)(inProc ? 0xFF : 0xFD), status, r.Cmd, Math.Max(r.Count, 0));
        }
        if (results.Count == 0 && !inProc) w.Done(0, 0, 0);
    }

    static void WriteRows(W w, Result r)
    {
        w.B(0x81); w.U16((ushort)r.Columns.Count);
        foreach (var c in r.Columns)
        {
            // A flags value of 1 marks every column as nullable and nothing more, while SQL Server
            // sets the nullable, identity and updatable bits for each column.
            w.U32(0); w.U16(1); w.B(c.Type);
            switch (c.Type)
            {
                case 0x26: case 0x6D: case 0x68: case 0x6F: w.B(c.Size); break;
                case 0x6C: w.B(17); w.B(c.Precision); w.B(c.Scale); break;
                case 0xE7: w.U16(c.Max ? (ushort)0xFFFF : (ushort)8000); w.Bytes(Collation); break;
                case 0xA5: w.U16(0xFFFF); break;
            }
            w.BVar(c.Name);
        }
        foreach (var row in r.Rows)
        {
            w.B(0xD1);
            for (int i = 0; i < row.Length; i++) w.Value(r.Columns[i], row[i]);
        }
    }

    void TransactionManager(byte[] d)
    {
        int o = SkipHeaders(d);
        // Only begin (5), commit (7) and rollback (8) act, and the begin request's isolation level
        // is not read; any other request, such as a save point, gets a plain DONE with nothing
        // done, while SQL Server carries it out.
        int req = BitConverter.ToUInt16(d, o);
        var w = new W();
        string error = null;
        try
        {
            if (req == 5) { session.Begin(); w.B(0xE3); w.U16(11); w.B(8); w.B(8); w.U64(session.TransactionId); w.B(0); }
            else if (req == 7 || req == 8)
            {
                // a commit/rollback with "begin a new one" flag keeps a transaction open
                bool fBegin = d.Length > o + 3 && (d[o + 3] & 1) != 0;
                var old = session.TransactionId;
                if (req == 7) session.Commit(); else session.Rollback();
                w.B(0xE3); w.U16(11); w.B((byte)(req == 7 ? 9 : 10)); w.B(0); w.B(8); w.U64(old);
                if (fBegin) { session.Begin(); w.B(0xE3); w.U16(11); w.B(8); w.B(8); w.U64(session.TransactionId); w.B(0); }
            }
        }
        catch (Exception e) { error = e.Message; }
        // Every failure is sent as error 3902, which SQL Server uses only for a commit with no
        // open transaction; a failed rollback there gives 3903.
        if (error != null) { w.Error(3902, 1, 16, error); w.Done(2, 0, 0); }
        else w.Done(0, 0, 0);
        Send(4, w.ToArray());
    }

    void Rpc(byte[] d)
    {
        var r = new RpcReader(d, SkipHeaders(d));
        var w = new W();
        // Only the first RPC in the request is read and run, while SQL Server runs each RPC of a
        // batched request in turn.
        var (name, args) = r.Read();
        List<Result> results;
        // Parameter values are pasted into the statement text as literals, so nothing is bound,
        // unlike SQL Server, which binds them as typed values.
        if (name == "sp_executesql" || name == "10")
        {
            var sql = args.Count > 0 ? args[0].value as string ?? "" : "";
            var pars = args.Skip(2).Where(a => a.name != "").ToList();
            foreach (var p in pars.OrderByDescending(p => p.name.Length))
                sql = System.Text.RegularExpressions.Regex.Replace(sql, System.Text.RegularExpressions.Regex.Escape(p.name) + @"(?![\w@#$])",
                    Literal(p.value).Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            results = session.Execute(sql);
        }
        else
            results = session.Execute("exec " + name + " " + string.Join(",", args.Select(a => (a.name != "" ? a.name + "=" : "") + Literal(a.value))));
        WriteResults(w, results, true);
        // The return status is always 0 and no RETURNVALUE tokens follow, so OUTPUT parameters
        // never come back, while SQL Server returns the procedure's status and each output value.
        w.B(0x79); w.U32(0);
        bool err = results.Any(x => x.Error != null);
        w.Done(0xFE, (ushort)((err ? 2 : 0) | (session.InTransaction ? 4 : 0)), 0, 0);
        Send(4, w.ToArray());
    }

    static string Literal(object v) => v switch
    {
        null or DBNull => "NULL",
        string s => "N'" + s.Replace("'", "''") + "'",
        DateTime t => "cast('" + t.ToString("yyyy-MM-dd HH:mm:ss.fff") + "' as datetime)",
        bool b => b ? "1" : "0",
        byte[] b => "0x" + Convert.ToHexString(b),
        IFormattable f => f.ToString(null, System.Globalization.CultureInfo.InvariantCulture),
        _ => "'" + v.ToString().Replace("'", "''") + "'"
    };
}

class RpcReader
{
    readonly byte[] d; int o;
    public RpcReader(byte[] d, int o) { this.d = d; this.o = o; }
    int U8() => d[o++];
    int U16() { int v = BitConverter.ToUInt16(d, o); o += 2; return v; }
    int I32() { int v = BitConverter.ToInt32(d, o); o += 4; return v; }
    string Str(int chars) { var s = Encoding.Unicode.GetString(d, o, chars * 2); o += chars * 2; return s; }

    public (string name, List<(string name, object value)> args) Read()
    {
        int n = U16();
        string name = n == 0xFFFF ? U16().ToString() : Str(n);
        U16();
        var args = new List<(string, object)>();
        while (o < d.Length && d[o] != 0x80 && d[o] != 0xFF && d[o] != 0xFE)
        {
            string pname = Str(U8()); U8();
            args.Add((pname, Value()));
        }
        return (name, args);
    }

    object Value()
    {
        int type = U8();
        switch (type)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x6E: case 0x24:
                {
                    U8(); int len = U8(); if (len == 0) return null;
                    var b = d.AsSpan(o, len).ToArray(); o += len;
                    return type switch
                    {
                        0x26 => len switch { 1 => (object)(int)b[0], 2 => (int)BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) },
                        0x68 => b[0] != 0,
                        0x6D => len == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b),
                        0x6F => len == 4 ? new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(b)).AddMinutes(BitConverter.ToUInt16(b, 2))
                                         : new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(b)).AddMilliseconds(BitConverter.ToUInt32(b, 4) * 10 / 3.0),
                        0x6E => (len == 4 ? BitConverter.ToInt32(b) : ((long)BitConverter.ToInt32(b) << 32) | BitConverter.ToUInt32(b, 4)) / 10000m,
                        _ => new Guid(b)
                    };
                }
            case 0x30: return (int)d[o++];
            case 0x34: { var v = BitConverter.ToInt16(d, o); o += 2; return (int)v; }
            case 0x38: return I32();
            case 0x7F: { var v = BitConverter.ToInt64(d, o); o += 8; return v; }
            case 0x32: return d[o++] != 0;
            case 0x3E: { var v = BitConverter.ToDouble(d, o); o += 8; return v; }
            case 0x6A: case 0x6C:
                {
                    U8(); U8(); int scale = U8(); int len = U8(); if (len == 0) return null;
                    bool pos = d[o] == 1; var mag = new byte[16]; Array.Copy(d, o + 1, mag, 0, len - 1); o += len;
                    var bi = new System.Numerics.BigInteger(mag, true);
                    var v = (decimal)bi / (decimal)Math.Pow(10, scale);
                    return pos ? v : -v;
                }
            case 0x2A: case 0x28: case 0x29:
                {
                    int scale = type == 0x28 ? 0 : U8(); int len = U8(); if (len == 0) return null;
                    long ticks = 0; int tl = type == 0x28 ? 0 : len - (type == 0x29 ? 0 : 3);
                    for (int i = tl - 1; i >= 0; i--) ticks = (ticks << 8) | d[o + i];
                    var time = TimeSpan.FromTicks(ticks * (long)Math.Pow(10, 7 - scale));
                    int days = type == 0x29 ? 0 : d[o + tl] | (d[o + tl + 1] << 8) | (d[o + tl + 2] << 16);
                    o += len;
                    return new DateTime(1, 1, 1).AddDays(days).Add(time);
                }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
                {
                    int max = U16(); if (type != 0xA5 && type != 0xAD) o += 5;
                    byte[] b;
                    if (max == 0xFFFF)
                    {
                        long total = BitConverter.ToInt64(d, o); o += 8;
                        if (total == -1) return null;
                        var ms = new MemoryStream();
                        for (int c; (c = I32()) != 0; o += c) ms.Write(d, o, c);
                        b = ms.ToArray();
                    }
                    else { int len = U16(); if (len == 0xFFFF) return null; b = d.AsSpan(o, len).ToArray(); o += len; }
                    // varchar and text parameters are decoded with code page 936 whatever
                    // collation they carry, while SQL Server takes the code page from the
                    // parameter's collation.
                    return type switch { 0xE7 or 0xEF => Encoding.Unicode.GetString(b), 0xA5 or 0xAD => b, _ => Encoding.GetEncoding(936).GetString(b) };
                }
            case 0x63: case 0x23: case 0x22:
                {
                    I32(); if (type != 0x22) o += 5;
                    int len = I32(); if (len == -1) return null;
                    var b = d.AsSpan(o, len).ToArray(); o += len;
                    return type == 0x63 ? Encoding.Unicode.GetString(b) : type == 0x22 ? b : Encoding.GetEncoding(936).GetString(b);
                }
            default: throw new NotSupportedException("parameter type 0x" + type.ToString("X2"));
        }
    }
}

class W
{
    readonly MemoryStream ms = new();
    public byte[] ToArray() => ms.ToArray();
    public void B(byte b) => ms.WriteByte(b);
    public void Bytes(byte[] b) => ms.Write(b);
    public void U16(ushort v) => ms.Write(BitConverter.GetBytes(v));
    public void U32(uint v) => ms.Write(BitConverter.GetBytes(v));
    public void U64(ulong v) => ms.Write(BitConverter.GetBytes(v));
    public void BVar(string s) { B((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVar(string s) { U16((ushort)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    public void EnvChange(byte type, string nv, string old)
    {
        B(0xE3); U16((ushort)(3 + nv.Length * 2 + old.Length * 2)); B(type); BVar(nv); BVar(old);
    }

    public void Error(int number, byte state, byte cls, string msg)
    {
        var w = new W(); w.U32((uint)number); w.B(state); w.B(cls); w.UsVar(msg); w.BVar("MC"); w.BVar(""); w.U32(1);
        var b = w.ToArray(); B(0xAA); U16((ushort)b.Length); Bytes(b);
    }

    public void Done(ushort status, ushort cmd, long count) => Done(0xFD, status, cmd, count);
    public void Done(ushort token, ushort status, ushort cmd, long count) { B((byte)token); U16(status); U16(cmd); U64((ulong)count); }

    public void Value(Column c, object v)
    {
        bool isNull = v == null || v is DBNull;
        switch (c.Type)
        {
            case 0x26:
                if (isNull) { B(0); break; }
                B(4); U32((uint)Convert.ToInt32(v)); break;
            case 0x68: if (isNull) { B(0); break; } B(1); B((byte)(Convert.ToBoolean(v) ? 1 : 0)); break;
            case 0x6D: if (isNull) { B(0); break; } B(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case 0x6F:
                {
                    if (isNull) { B(0); break; }
                    var t = v is DateTime dt ? dt : v is DateOnly d ? d.ToDateTime(TimeOnly.MinValue) : Convert.ToDateTime(v);
                    if (c.Size == 4)
                    {
                        var m = t.Date.AddMinutes(Math.Round(t.TimeOfDay.TotalMinutes, MidpointRounding.AwayFromZero));
                        B(4); U16((ushort)(m.Date - new DateTime(1900, 1, 1)).Days); U16((ushort)m.TimeOfDay.TotalMinutes);
                    }
                    else
                    {
                        B(8); U32((uint)(t.Date - new DateTime(1900, 1, 1)).Days);
                        U32((uint)Math.Min(25919999m, Math.Round(t.TimeOfDay.Ticks / 10000m * 3 / 10)));
                    }
                    break;
                }
            case 0x6C:
                {
                    if (isNull) { B(0); break; }
                    var m = Math.Round(Convert.ToDecimal(v), c.Scale, MidpointRounding.AwayFromZero);
                    var bi = new System.Numerics.BigInteger(Math.Abs(m) * (decimal)Math.Pow(10, c.Scale));
                    var mag = new byte[16]; var bb = bi.ToByteArray(true, false); Array.Copy(bb, mag, Math.Min(16, bb.Length));
                    B(17); B((byte)(m < 0 ? 0 : 1)); Bytes(mag); break;
                }
            case 0xA5:
                {
                    if (isNull) { U64(ulong.MaxValue); break; }
                    var b = (byte[])v; U64((ulong)b.Length); if (b.Length > 0) { U32((uint)b.Length); Bytes(b); } U32(0); break;
                }
            default:
                {
                    if (isNull) { if (c.Max) U64(ulong.MaxValue); else U16(0xFFFF); break; }
                    var b = Encoding.Unicode.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
                    if (c.Max) { U64((ulong)b.Length); if (b.Length > 0) { U32((uint)b.Length); Bytes(b); } U32(0); }
                    else { U16((ushort)b.Length); Bytes(b); }
                    break;
                }
        }
    }
}
