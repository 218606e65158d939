// Stands in for Microsoft SQL Server (and sqlcmd with --load): listens for TDS on 127.0.0.1
// (port 1433, or MC_SQLSERVER_PORT) and keeps every database as a schema of the PostgreSQL database mc.
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using Npgsql;

namespace SqlServerStandIn;

static class Program
{
    static int Main(string[] args)
    {
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
        var dir = AppContext.BaseDirectory;
        // the running stand-in (start.sh, run by load.sh first) has set up compat already
        if (args.Length == 3 && args[0] == "--load") return Load(args[1], args[2]);
        using (var pg = new NpgsqlConnection(Session.PgConnectionString))
        {
            pg.Open();
            using var c = new NpgsqlCommand("select pg_advisory_lock(1433)", pg); c.ExecuteNonQuery();
            c.CommandText = File.ReadAllText(Path.Combine(dir, "..", "..", "compat.sql")); c.ExecuteNonQuery();
        }

        var logins = File.ReadAllLines(Path.Combine(dir, "..", "..", "logins.txt"))
            .Select(l => l.Trim().Split(' ', 2)).Where(p => p.Length == 2)
            .ToDictionary(p => p[0].ToLowerInvariant(), p => p[1].Trim());
        int port = int.TryParse(Environment.GetEnvironmentVariable("MC_SQLSERVER_PORT"), out var p) ? p : 1433;
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"{DateTime.Now:s} SQL Server stand-in listening on 127.0.0.1:{port}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            client.NoDelay = true;
            new Thread(() =>
            {
                try { new TdsConnection(client.GetStream(), logins).Run(); }
                catch (Exception e) { Console.WriteLine($"{DateTime.Now:s} {e}"); }
                finally { client.Dispose(); }
            }) { IsBackground = true }.Start();
        }
    }

    // Runs a T-SQL script, batches split on lines "GO", as sqlcmd would; prints the errors.
    static int Load(string file, string database)
    {
        using var s = new Session(database);
        int errors = 0;
        foreach (var batch in Regex.Split(File.ReadAllText(file), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
        {
            if (batch.Trim() == "") continue;
            foreach (var r in s.Execute(batch))
                if (r.Error != null) { errors++; Console.Error.WriteLine($"Msg {r.ErrorNumber}: {r.Error}"); }
        }
        return errors == 0 ? 0 : 1;
    }
}

// BACKUP DATABASE x TO DISK='file': a plain SQL dump of that database's schema (tables and rows).
static class Backup
{
    public static Result Dump(string schema, string file)
    {
        file = file.Replace('\\', '/');
        var dir = Path.GetDirectoryName(file);
        if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
        var b = new NpgsqlConnectionStringBuilder(Session.PgConnectionString);
        var psi = new System.Diagnostics.ProcessStartInfo("/usr/lib/postgresql/15/bin/pg_dump",
            $"-h {b.Host} -p {b.Port} -U {b.Username} -n {schema} -f \"{file}\" {b.Database}") { RedirectStandardError = true };
        using var p = System.Diagnostics.Process.Start(psi);
        var err = p.StandardError.ReadToEnd();
        p.WaitForExit();
        if (p.ExitCode != 0) return new Result { Error = "BACKUP DATABASE is terminating abnormally. " + err.Trim(), ErrorNumber = 3013 };
        return new Result();
    }
}
