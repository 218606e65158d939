// Stands in for a SQL Server session: one PostgreSQL connection per client connection, the current
// database as a PostgreSQL schema, transactions with a savepoint per statement (an error does not
// abort the transaction), #temp tables living as long as the connection.
using Npgsql;

namespace SqlServerStandIn;

class Column
{
    public string Name; public byte Type; public byte Size; public byte Precision; public byte Scale; public bool Max;
}

class Result
{
    public List<Column> Columns; public List<object[]> Rows; public long Count = -1; public ushort Cmd;
    public string Error; public int ErrorNumber = 50000;
}

class Session : IDisposable
{
    public static string PgConnectionString = "Host=127.0.0.1;Port=55432;Username=postgres;Database=mc;Pooling=false;Include Error Detail=true";
    readonly NpgsqlConnection pg;
    public string Database { get; private set; }
    public bool InTransaction { get; private set; }
    public ulong TransactionId { get; private set; }
    static ulong nextTransaction;
    readonly HashSet<string> schemas = new(StringComparer.OrdinalIgnoreCase);

    public Session(string database)
    {
        pg = new NpgsqlConnection(PgConnectionString);
        pg.Open();
        initialDatabase = database;
        Use(database);
    }

    public void Dispose() => pg.Dispose();

    readonly string initialDatabase;

    public void Reset()
    {
        Rollback();
        Run("discard temp");
        Use(initialDatabase);
    }

    public void Use(string database)
    {
        // USE on a database that does not exist creates its schema here and switches to it, where
        // SQL Server fails with an error instead.
        EnsureSchema(database);
        Database = database;
        Run($"set search_path = \"{database.ToLowerInvariant()}\", compat");
    }

    public void EnsureSchema(string database)
    {
        var s = database.ToLowerInvariant();
        if (schemas.Contains(s)) return;
        Run($"select compat._ensure_schema('{s.Replace("'", "''")}')");
        schemas.Add(s);
    }

    void Run(string sql) { using var c = new NpgsqlCommand(sql, pg); c.ExecuteNonQuery(); }

    object Scalar(string sql) { using var c = new NpgsqlCommand(sql, pg); return c.ExecuteScalar(); }

    public void Begin()
    {
        // A BEGIN inside an open transaction does nothing in this stub, so the first COMMIT ends
        // the whole transaction. SQL Server nests BEGIN TRANSACTION by raising @@TRANCOUNT, and
        // each COMMIT only lowers it until the outermost one.
        if (!InTransaction) { Run("begin"); InTransaction = true; TransactionId = Interlocked.Increment(ref nextTransaction); }
    }

    public void Commit() { if (InTransaction) { Run("commit"); InTransaction = false; } }

    public void Rollback() { if (InTransaction) { Run("rollback"); InTransaction = false; } }

    /// <summary>Column name, PostgreSQL type and identity flag of a table, for the translator.</summary>
    public List<(string name, string type, bool identity)> TableColumns(string schema, string table)
    {
        var list = new List<(string, string, bool)>();
        using var c = new NpgsqlCommand(@"select a.attname::text, format_type(a.atttypid, a.atttypmod), a.attidentity <> ''
            from pg_attribute a where a.attrelid = compat._relid(@s, @t) and a.attnum > 0 and not a.attisdropped order by a.attnum", pg);
        c.Parameters.AddWithValue("s", (object)schema ?? DBNull.Value);
        c.Parameters.AddWithValue("t", table);
        using var r = c.ExecuteReader();
        while (r.Read()) list.Add((r.GetString(0), r.GetString(1), r.GetBoolean(2)));
        return list;
    }

    public List<Result> Execute(string tsql)
    {
        var results = new List<Result>();
        List<Stmt> stmts;
        try { stmts = new Translator(this).Translate(tsql); }
        catch (Exception e) { results.Add(new Result { Error = e.Message, ErrorNumber = 102 }); return results; }
        foreach (var s in stmts) Run(s, results);
        return results;
    }

    void Run(Stmt s, List<Result> results)
    {
        switch (s.Kind)
        {
            case StmtKind.Begin: Begin(); return;
            case StmtKind.Commit: Commit(); return;
            case StmtKind.Rollback: Rollback(); return;
            case StmtKind.Use: Use(s.Sql); return;
            // SET statements are dropped with no effect in this stub, whereas SQL Server applies
            // the session options they name.
            case StmtKind.Set: return;
            case StmtKind.Error: Console.WriteLine($"{DateTime.Now:s} {s.Sql} in: {s.Target}"); results.Add(new Result { Error = s.Sql, ErrorNumber = 102 }); return;
        }
        foreach (var db in s.Databases) EnsureSchema(db);
        if (s.Cmd == 0) spellings.Clear();
        if (InTransaction) Run("savepoint s");
        try
        {
            if (s.Kind == StmtKind.If)
            {
                if (Scalar(s.Sql) is true) foreach (var b in s.Body) Run(b, results);
            }
            else if (s.Kind == StmtKind.Backup) results.Add(Backup.Dump(s.Sql, s.Target));
            else results.Add(Query(s));
            if (InTransaction) Run("release savepoint s");
        }
        catch (PostgresException e)
        {
            Console.WriteLine($"{DateTime.Now:s} {e.MessageText} in: {s.Sql}");
            if (InTransaction) Run("rollback to savepoint s");
            results.Add(e.ConstraintName?.StartsWith("smalldatetime_") == true
                ? new Result { Error = "The conversion of a varchar data type to a smalldatetime data type resulted in an out-of-range value.", ErrorNumber = 242 }
                : new Result { Error = e.MessageText + (e.Detail != null ? " " + e.Detail : ""), ErrorNumber = ErrorNumber(e.SqlState) });
        }
        catch (Exception e) when (e is not IOException)
        {
            if (InTransaction) try { Run("rollback to savepoint s"); } catch { }
            results.Add(new Result { Error = e.Message });
        }
    }

    static int ErrorNumber(string state) => state switch
    {
        "42P01" => 208, "42703" => 207, "42P07" => 2714, "23505" => 2627, "23502" => 515, "22P02" => 245,
        "22001" => 8152, "22007" or "22008" => 241, "42601" => 102, "22012" => 8134, _ => 50000
    };

    Result Query(Stmt s)
    {
        var res = new Result { Cmd = s.Cmd };
        System.Collections.ObjectModel.ReadOnlyCollection<Npgsql.Schema.NpgsqlDbColumn> schema = null;
        using (var c = new NpgsqlCommand(s.Sql, pg))
        using (var r = c.ExecuteReader())
        {
            do
            {
                if (r.FieldCount == 0) continue;
                schema = r.GetColumnSchema();
                res.Rows = new List<object[]>();
                while (r.Read()) { var row = new object[r.FieldCount]; r.GetValues(row); res.Rows.Add(row); }
            } while (r.NextResult());
            res.Count = schema != null && s.Cmd == Stmt.Select ? res.Rows.Count : s.Cmd != 0 ? r.RecordsAffected : -1;
        }
        if (schema != null) res.Columns = Columns(schema, res.Rows, s.Names, Spelling);
        return res;
    }

    readonly Dictionary<uint, Dictionary<int, string>> spellings = new();

    // a table column's spelling in its CREATE TABLE (kept as the column's comment)
    string Spelling(uint table, int column)
    {
        if (table == 0) return null;
        if (!spellings.TryGetValue(table, out var map))
        {
            spellings[table] = map = new Dictionary<int, string>();
            using var c = new NpgsqlCommand("select objsubid, description from pg_description where objoid = @t and objsubid > 0", pg);
            c.Parameters.AddWithValue("t", NpgsqlTypes.NpgsqlDbType.Oid, table);
            using var rd = c.ExecuteReader();
            while (rd.Read()) map[rd.GetInt32(0)] = rd.GetString(1);
        }
        return map.TryGetValue(column, out var s) ? s : null;
    }

    static List<Column> Columns(IReadOnlyList<Npgsql.Schema.NpgsqlDbColumn> schema, List<object[]> rows, Dictionary<string, string> names, Func<uint, int, string> spelling)
    {
        var cols = new List<Column>();
        for (int i = 0; i < schema.Count; i++)
        {
            var name = schema[i].ColumnName;
            name = name == "?column?" ? "" : names.TryGetValue(name, out var n) ? n
                : spelling(schema[i].TableOID, schema[i].ColumnAttributeNumber ?? 0) is string sp && sp.ToLowerInvariant() == name ? sp : name;
            var c = new Column { Name = name };
            var t = schema[i].PostgresType?.Name ?? "";
            switch (t)
            {
                case "integer": case "smallint": case "bigint": c.Type = 0x26; c.Size = 4; break;
                case "double precision": case "real": c.Type = 0x6D; c.Size = 8; break;
                case "boolean": c.Type = 0x68; c.Size = 1; break;
                case "timestamp without time zone": case "timestamp with time zone": case "date":
                    c.Type = 0x6F; c.Size = (byte)(schema[i].NumericPrecision == 0 ? 4 : 8); break;
                case "numeric":
                    c.Type = 0x6C;
                    if (schema[i].NumericPrecision is int np && np > 0) { c.Precision = (byte)np; c.Scale = (byte)(schema[i].NumericScale ?? 0); }
                    else
                    {
                        c.Precision = 38;
                        c.Scale = (byte)Math.Min(10, rows.Select(x => x[i] is decimal d ? (int)d.Scale : 0).DefaultIfEmpty(2).Max());
                    }
                    break;
                case "bytea": c.Type = 0xA5; break;
                default:
                    c.Type = 0xE7;
                    c.Max = rows.Any(x => x[i] is string s && s.Length > 4000);
                    break;
            }
            cols.Add(c);
        }
        return cols;
    }
}
