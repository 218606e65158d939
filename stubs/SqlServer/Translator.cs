// Stands in for SQL Server's T-SQL front end: splits a batch into statements and rewrites each
// into PostgreSQL (databases as schemas, #temp as temp tables, T-SQL functions, types and DDL).
using System.Text;

namespace SqlServerStandIn;

enum TK { Word, QWord, Str, Num, Op }

record Tok(TK K, string V)
{
    public bool Is(string w) => K == TK.Word && string.Equals(V, w, StringComparison.OrdinalIgnoreCase);
    public bool IsOp(string o) => K == TK.Op && V == o;
    public bool IsName => K == TK.Word || K == TK.QWord;
}

enum StmtKind { Query, If, Backup, Begin, Commit, Rollback, Use, Set, Error }

class Stmt
{
    public const ushort Select = 0xC1, Insert = 0xC3, Delete = 0xC4, Update = 0xC5;
    public StmtKind Kind; public string Sql; public ushort Cmd; public string Target;
    public List<Stmt> Body; public HashSet<string> Databases = new(StringComparer.OrdinalIgnoreCase);
    public Dictionary<string, string> Names = new();
}

class Translator
{
    readonly Session session;
    Stmt cur;
    List<(string schema, string table)> tables;
    readonly Dictionary<string, List<(string name, string type, bool identity)>> columnCache = new();

    public Translator(Session session) { this.session = session; }

    static readonly HashSet<string> Starters = new(StringComparer.OrdinalIgnoreCase)
        { "select", "insert", "update", "delete", "create", "alter", "drop", "truncate", "if", "backup", "begin", "commit", "rollback", "use", "exec", "execute", "set" };
    static readonly HashSet<string> Reserved = new(StringComparer.OrdinalIgnoreCase)
        { "all", "analyse", "analyze", "and", "any", "array", "as", "asc", "both", "case", "cast", "check", "collate", "column", "constraint", "create", "default", "desc", "distinct", "do", "else", "end", "except", "false", "fetch", "for", "foreign", "from", "grant", "group", "having", "in", "intersect", "into", "lateral", "leading", "limit", "not", "null", "offset", "on", "only", "or", "order", "primary", "references", "select", "table", "then", "to", "trailing", "true", "union", "unique", "user", "using", "when", "where", "window", "with" };

    // ---------- tokens ----------
    public static List<Tok> Tokenize(string s)
    {
        var t = new List<Tok>(); int i = 0;
        while (i < s.Length)
        {
            char c = s[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && i + 1 < s.Length && s[i + 1] == '-') { while (i < s.Length && s[i] != '\n') i++; continue; }
            if (c == '/' && i + 1 < s.Length && s[i + 1] == '*') { int e = s.IndexOf("*/", i + 2); i = e < 0 ? s.Length : e + 2; continue; }
            if ((c == 'N' || c == 'n') && i + 1 < s.Length && s[i + 1] == '\'') { i++; c = '\''; }
            if (c == '\'')
            {
                var sb = new StringBuilder(); i++;
                while (i < s.Length) { if (s[i] == '\'') { if (i + 1 < s.Length && s[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; } sb.Append(s[i++]); }
                t.Add(new Tok(TK.Str, sb.ToString())); continue;
            }
            if (c == '[' || c == '"')
            {
                // The first closing bracket or quote ends the name, while SQL Server reads ]]
                // inside brackets and "" inside quotes as one literal character.
                char close = c == '[' ? ']' : '"'; int e = s.IndexOf(close, i + 1); if (e < 0) e = s.Length;
                t.Add(new Tok(TK.QWord, s.Substring(i + 1, e - i - 1))); i = e + 1; continue;
            }
            if (char.IsDigit(c) || (c == '.' && i + 1 < s.Length && char.IsDigit(s[i + 1])))
            {
                int b = i; while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '.')) i++;
                t.Add(new Tok(TK.Num, s.Substring(b, i - b))); continue;
            }
            if (char.IsLetter(c) || c == '_' || c == '#' || c == '@')
            {
                int b = i; while (i < s.Length && (char.IsLetterOrDigit(s[i]) || s[i] == '_' || s[i] == '#' || s[i] == '@' || s[i] == '$')) i++;
                t.Add(new Tok(TK.Word, s.Substring(b, i - b))); continue;
            }
            string two = i + 1 < s.Length ? s.Substring(i, 2) : "";
            if (two is "<>" or "!=" or "<=" or ">=" or "!<" or "!>") { t.Add(new Tok(TK.Op, two == "!=" ? "<>" : two == "!<" ? ">=" : two == "!>" ? "<=" : two)); i += 2; continue; }
            t.Add(new Tok(TK.Op, c.ToString())); i++;
        }
        return t;
    }

    static int Close(List<Tok> t, int open)
    {
        int d = 0;
        for (int i = open; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) d++;
            else if (t[i].IsOp(")") && --d == 0) return i;
        }
        throw new Exception("Incorrect syntax: missing ')'.");
    }

    static List<List<Tok>> SplitTop(List<Tok> t, Func<Tok, bool> sep)
    {
        var parts = new List<List<Tok>> { new() }; int d = 0;
        foreach (var k in t)
        {
            if (k.IsOp("(")) d++; else if (k.IsOp(")")) d--;
            if (d == 0 && sep(k)) { parts.Add(new()); continue; }
            parts[^1].Add(k);
        }
        return parts;
    }

    static List<Tok> Range(List<Tok> t, int a, int b) => t.GetRange(a, Math.Max(0, b - a));

    // ---------- statements ----------
    public List<Stmt> Translate(string sql)
    {
        var toks = Tokenize(sql);
        var list = new List<Stmt>(); int i = 0;
        while (i < toks.Count)
        {
            if (toks[i].IsOp(";")) { i++; continue; }
            int e = StatementEnd(toks, i);
            list.Add(Statement(toks, i, ref e));
            i = e;
        }
        return list;
    }

    static int StatementEnd(List<Tok> t, int start)
    {
        var first = t[start];
        if (first.Is("if"))
        {
            int j = CondEnd(t, start);
            return j < t.Count ? StatementEnd(t, j) : j;
        }
        bool body = false; int d = 0;
        for (int i = start + 1; i < t.Count; i++)
        {
            var k = t[i];
            if (k.IsOp("(")) { d++; continue; }
            if (k.IsOp(")")) { d--; continue; }
            if (d != 0) continue;
            if (k.IsOp(";")) return i;
            if (k.Is("values")) body = true;
            if (k.K != TK.Word || !Starters.Contains(k.V)) continue;
            var prev = t[i - 1];
            if (k.Is("select"))
            {
                if (first.Is("insert") && !body) { body = true; continue; }
                if (first.Is("create") && prev.Is("as")) continue;
                if (prev.Is("union") || prev.Is("all") || prev.Is("except") || prev.Is("intersect")) continue;
            }
            if ((k.Is("drop") || k.Is("alter")) && first.Is("alter") && i + 1 < t.Count && (t[i + 1].Is("column") || t[i + 1].Is("constraint"))) continue;
            if ((k.Is("begin") || k.Is("commit") || k.Is("rollback")) && first.Is("begin")) continue;
            if (k.Is("if") && prev.IsOp(",")) continue;
            if (k.Is("set") && first.Is("update")) continue;
            return i;
        }
        return t.Count;
    }

    // IF <condition> <statement>: the condition ends where the next statement starts
    static int CondEnd(List<Tok> t, int start)
    {
        int d = 0;
        for (int i = start + 1; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--;
            else if (d == 0 && t[i].K == TK.Word && Starters.Contains(t[i].V)) return i;
        }
        return t.Count;
    }

    Stmt Statement(List<Tok> all, int start, ref int end)
    {
        var t = Range(all, start, end);
        cur = new Stmt();
        tables = new();
        CollectTables(t);
        var first = t[0];
        try
        {
            switch (first.V.ToLowerInvariant())
            {
                case "if":
                    {
                        int c = CondEnd(all, start) - start;
                        var s = cur; s.Kind = StmtKind.If; s.Sql = "select (" + Expr(Range(t, 1, c)) + ")";
                        int bstart = start + c; int bend = StatementEnd(all, bstart);
                        s.Body = new List<Stmt> { Statement(all, bstart, ref bend) };
                        foreach (var db in s.Body[0].Databases) s.Databases.Add(db);
                        end = bend; return s;
                    }
                case "select": cur.Sql = Select(t); break;
                case "insert": cur.Sql = Insert(t); cur.Cmd = Stmt.Insert; break;
                case "update": cur.Sql = Update(t); cur.Cmd = Stmt.Update; break;
                case "delete": cur.Sql = Expr(t); cur.Cmd = Stmt.Delete; break;
                case "create": cur.Sql = Create(t); break;
                case "alter": cur.Sql = Alter(t); break;
                case "drop": case "truncate": cur.Sql = Expr(t); break;
                case "begin": cur.Kind = StmtKind.Begin; break;
                case "commit": cur.Kind = StmtKind.Commit; break;
                case "rollback": cur.Kind = StmtKind.Rollback; break;
                case "use": cur.Kind = StmtKind.Use; cur.Sql = t[1].V; break;
                case "set": cur.Kind = StmtKind.Set; break;
                case "backup":
                    {
                        cur.Kind = StmtKind.Backup; cur.Sql = t[2].V.ToLowerInvariant();
                        cur.Target = t.First(x => x.K == TK.Str).V; cur.Databases.Add(cur.Sql); break;
                    }
                // EXEC always fails here, even for a procedure that exists, while SQL Server runs
                // stored procedures, system ones included.
                case "exec": case "execute": throw new Exception($"Could not find stored procedure '{t[1].V}'.");
                // Statements that start any other way, such as DECLARE, WHILE or PRINT, come back
                // as syntax errors, though SQL Server runs them.
                default: throw new Exception($"Incorrect syntax near '{first.V}'.");
            }
        }
        catch (Exception e) when (e is not Npgsql.NpgsqlException)
        {
            cur.Kind = StmtKind.Error;
            cur.Sql = e is ArgumentOutOfRangeException or IndexOutOfRangeException ? $"Incorrect syntax near '{t[^1].V}'." : e.Message;
            cur.Target = string.Join(" ", t.Select(x => x.V));
        }
        return cur;
    }

    // Tables the statement names (after FROM, JOIN, INTO, UPDATE, TABLE), for column type look-ups.
    void CollectTables(List<Tok> t)
    {
        for (int i = 0; i + 1 < t.Count; i++)
        {
            if (!(t[i].Is("from") || t[i].Is("join") || t[i].Is("into") || t[i].Is("update") || t[i].Is("table"))) continue;
            int j = i + 1; var parts = new List<string>();
            while (j < t.Count && t[j].IsName)
            {
                parts.Add(t[j].V);
                if (j + 1 < t.Count && t[j + 1].IsOp(".")) { j += 2; while (j < t.Count && t[j].IsOp(".")) { parts.Add(""); j++; } } else break;
            }
            if (parts.Count == 0) continue;
            string schema = parts.Count >= 3 ? parts[^3] : null;
            tables.Add((schema?.ToLowerInvariant(), parts[^1].ToLowerInvariant()));
        }
    }

    List<(string name, string type, bool identity)> Columns(string schema, string table)
    {
        var key = schema + "." + table;
        if (!columnCache.TryGetValue(key, out var c)) columnCache[key] = c = session.TableColumns(schema, table);
        return c;
    }

    string ColumnType(string column)
    {
        column = column.ToLowerInvariant();
        foreach (var (s, tb) in tables)
            foreach (var c in Columns(s, tb))
                if (c.name == column) return c.type;
        return null;
    }

    // '' and other literals meant for a date or number column, as SQL Server converts them.
    static string Convert(string literal, string pgType)
    {
        if (pgType == null) return Lit(literal);
        if (pgType.StartsWith("timestamp") || pgType == "date")
            return literal.Trim() == "" ? "'1900-01-01'" : Lit(literal);
        // An empty string for a numeric or decimal column becomes 0 here, but SQL Server fails to
        // convert '' to numeric or decimal; only the integer types and float take it as 0 there.
        if (pgType is "integer" or "smallint" or "bigint" || pgType.StartsWith("numeric") || pgType.StartsWith("double"))
            return literal.Trim() == "" ? "0" : Lit(literal.Trim());
        return Lit(literal);
    }

    // an expression as SQL Server converts it into a date or number column
    static string ToType(string e, string pgType) =>
        pgType == null ? e : pgType.StartsWith("timestamp") || pgType == "date" ? $"compat._dt({e})"
        : pgType is "integer" or "smallint" or "bigint" || pgType.StartsWith("numeric") || pgType.StartsWith("double") ? $"compat._num({e})" : e;

    static string Lit(string s) => "'" + s.Replace("'", "''") + "'";

    // ---------- SELECT ----------
    string Select(List<Tok> t)
    {
        cur.Cmd = Stmt.Select;
        // SELECT ... INTO target FROM ...
        int d = 0;
        for (int i = 0; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--;
            else if (d == 0 && t[i].Is("into"))
            {
                int j = NameEnd(t, i + 1); var name = Range(t, i + 1, j);
                var rest = Range(t, 0, i); rest.AddRange(Range(t, j, t.Count));
                cur.Cmd = Stmt.Insert;
                bool temp = name[^1].V.StartsWith("#");
                return (temp ? "create temp table " : "create table ") + Name(name) + " as " + Query(rest);
            }
        }
        return Query(t);
    }

    string Query(List<Tok> t)
    {
        // UNION parts, each with its own select list; ORDER BY stays at the end.
        var parts = SplitTop(t, k => k.Is("union"));
        if (parts.Count > 1) parts = UnionTypes(parts);
        var sb = new StringBuilder();
        for (int p = 0; p < parts.Count; p++)
        {
            if (p > 0) sb.Append(" union ");
            var part = parts[p];
            if (part.Count > 0 && part[0].Is("all")) { sb.Append("all "); part = Range(part, 1, part.Count); }
            var core = SelectCore(part);
            sb.Append(parts.Count > 1 && part.Count > 1 && part[1].Is("top") ? "(" + core + ")" : core);
        }
        // UNION without ALL and without ORDER BY: the rows sorted, as SQL Server's distinct sort returns them
        var cols = SelectItems(parts[0]);
        if (parts.Count > 1 && cols.Count > 0 && parts.Skip(1).All(p => p.Count > 0 && !p[0].Is("all")) && SplitTop(parts[^1], k => k.Is("order")).Count == 1 && cols.All(c => !parts[0][c.b - 1].IsOp("*")))
            sb.Append(" order by ").Append(string.Join(", ", Enumerable.Range(1, cols.Count)));
        return sb.ToString();
    }

    // UNION: a '' item where another part has a date or number column becomes 1900-01-01 or 0,
    // and the closing ORDER BY names the result columns without table prefixes
    List<List<Tok>> UnionTypes(List<List<Tok>> parts)
    {
        var items = parts.Select(SelectItems).ToList();
        int n = items.Min(x => x.Count);
        for (int c = 0; c < n; c++)
        {
            string to = null;
            foreach (var (p, its) in parts.Zip(items))
            {
                var it = Range(p, its[c].a, its[c].b);
                var body = it.Count >= 3 && it[^2].Is("as") ? Range(it, 0, it.Count - 2) : it.Count >= 3 && it[1].IsOp("=") ? Range(it, 2, it.Count) : it;
                var last = body.Count == 1 || (body.Count == 3 && body[1].IsOp(".")) ? body[^1] : null;
                var ty = last != null && last.IsName ? ColumnType(last.V) : null;
                if (ty != null && ty.StartsWith("timestamp")) to = "'1900-01-01'";
                else if (ty != null && (ty.StartsWith("numeric") || ty is "integer" or "smallint" or "bigint")) to = "0";
            }
            if (to == null) continue;
            for (int p = 0; p < parts.Count; p++)
            {
                var (a, b) = items[p][c];
                for (int k = a; k < b; k++)
                    if (parts[p][k].K == TK.Str && parts[p][k].V.Trim() == "" && (k + 1 == b || parts[p][k + 1].Is("as") || parts[p][k + 1].IsName) && (k == a || parts[p][k - 1].IsOp("=")))
                    {
                        parts[p] = new List<Tok>(parts[p]); parts[p][k] = new Tok(TK.Num, to);
                    }
            }
        }
        var lastPart = parts[^1];
        int order = lastPart.FindLastIndex(k => k.Is("order"));
        if (order > 0 && lastPart.Skip(order).Count(k => k.IsOp("(")) == 0)
            parts[^1] = lastPart.Where((k, x) => x < order || !(k.IsOp(".") || (x + 1 < lastPart.Count && lastPart[x + 1].IsOp(".")))).ToList();
        return parts;
    }

    // the select-list items of a SELECT (token ranges)
    static List<(int a, int b)> SelectItems(List<Tok> t)
    {
        var list = new List<(int, int)>();
        int i = t.Count > 0 && t[0].Is("all") ? 1 : 0;
        if (i >= t.Count || !t[i].Is("select")) return list;
        i++;
        if (i < t.Count && t[i].Is("distinct")) i++;
        if (i < t.Count && t[i].Is("top")) i += 2;
        int d = 0, start = i;
        for (; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--;
            else if (d == 0 && t[i].IsOp(",")) { list.Add((start, i)); start = i + 1; }
            else if (d == 0 && (t[i].Is("from") || t[i].Is("into") || t[i].Is("where") || t[i].Is("group") || t[i].Is("order") || t[i].Is("union"))) break;
        }
        list.Add((start, i));
        return list;
    }

    string SelectCore(List<Tok> t)
    {
        if (t.Count == 0 || !t[0].Is("select")) return Expr(t);
        int i = 1; string head = "select ";
        if (t[i].Is("distinct")) { head += "distinct "; i++; }
        else if (t[i].Is("all")) i++;
        string limit = null;
        if (t[i].Is("top")) { limit = t[i + 1].IsOp("(") ? t[i + 2].V : t[i + 1].V; i += t[i + 1].IsOp("(") ? 4 : 2; }
        int from = i, d = 0;
        for (; from < t.Count; from++)
        {
            if (t[from].IsOp("(")) d++; else if (t[from].IsOp(")")) d--;
            else if (d == 0 && (t[from].Is("from") || t[from].Is("where") || t[from].Is("group") || t[from].Is("order") || t[from].Is("having"))) break;
        }
        var items = SplitTop(Range(t, i, from), k => k.IsOp(","));
        var sb = new StringBuilder(head);
        for (int n = 0; n < items.Count; n++)
        {
            if (n > 0) sb.Append(", ");
            sb.Append(SelectItem(items[n]));
        }
        var rest = Range(t, from, t.Count);
        // HAVING without GROUP BY and without FROM aggregates works the same in PostgreSQL.
        if (rest.Count > 0) sb.Append(' ').Append(Expr(rest));
        if (limit != null) sb.Append(" limit ").Append(limit);
        return sb.ToString();
    }

    string SelectItem(List<Tok> it)
    {
        if (it.Count >= 3 && it[0].IsName && it[1].IsOp("=") )
        {
            Remember(it[0].V);
            return Expr(Range(it, 2, it.Count)) + " as " + Ident(it[0].V);
        }
        if (it.Count >= 2 && it[^1].IsName && !it[^1].Is("end") && (it[^2].K != TK.Op || it[^2].IsOp(")")) && (it[^1].K == TK.QWord || !IsKeyword(it[^1].V)))
        {
            int body = it[^2].Is("as") ? it.Count - 2 : it.Count - 1;
            if (body > 0) { Remember(it[^1].V); return Expr(Range(it, 0, body)) + " as " + Ident(it[^1].V); }
        }
        if (it.Count == 1 && it[0].IsName) Remember(it[0].V);
        if (it.Count == 3 && it[0].IsName && it[1].IsOp(".") && it[2].IsName) Remember(it[2].V);
        bool plain = it.All(k => k.IsName || k.IsOp(".") || k.IsOp("*"));
        // An unnamed computed item gets the name ?column? here, whereas SQL Server returns such a
        // column with an empty name.
        return Expr(it) + (plain ? "" : " as \"?column?\"");
    }

    static bool IsKeyword(string w) => Reserved.Contains(w) || w.Equals("nolock", StringComparison.OrdinalIgnoreCase);

    void Remember(string name)
    {
        var l = name.ToLowerInvariant();
        if (l != name && !cur.Names.ContainsKey(l)) cur.Names[l] = name;
    }

    // ---------- INSERT ----------
    string Insert(List<Tok> t)
    {
        int i = 1; if (t[i].Is("into")) i++;
        int ne = NameEnd(t, i); var name = Range(t, i, ne); i = ne;
        var (schema, table) = SchemaTable(name);
        var cols = Columns(schema, table);
        List<string> targets;
        string colList = "";
        if (i < t.Count && t[i].IsOp("("))
        {
            int c = Close(t, i);
            targets = SplitTop(Range(t, i + 1, c), k => k.IsOp(",")).Select(x => x[^1].V.ToLowerInvariant()).ToList();
            colList = "(" + string.Join(", ", targets.Select(Ident)) + ")";
            i = c + 1;
        }
        else targets = cols.Select(x => x.name).ToList();
        var types = targets.Select(n => cols.FirstOrDefault(x => x.name == n).type).ToList();
        string body;
        if (t[i].Is("values"))
        {
            var rows = SplitTop(Range(t, i + 1, t.Count), k => k.IsOp(","));
            var vals = new List<string>();
            foreach (var row in rows)
            {
                var v = SplitTop(Range(row, 1, row.Count - 1), k => k.IsOp(","));
                // SQL Server always leaves identity columns out of an INSERT with no column list
                // and rejects a row whose value count differs; here identity columns are left out
                // only when the row is short of values, and no count is checked.
                if (colList == "" && v.Count < cols.Count)
                {
                    var plain = cols.Where(x => !x.identity).ToList();
                    targets = plain.Select(x => x.name).ToList(); types = plain.Select(x => x.type).ToList();
                    colList = "(" + string.Join(", ", targets.Select(Ident)) + ")";
                }
                vals.Add("(" + string.Join(", ", v.Select((x, n) => x.Count == 1 && x[0].K == TK.Str && n < types.Count ? Convert(x[0].V, types[n]) : Expr(x))) + ")");
            }
            body = "values " + string.Join(", ", vals);
        }
        else
        {
            // INSERT ... SELECT: '' select items meant for dates or numbers become what SQL Server stores
            var q = Range(t, i, t.Count);
            int n = 0; int d = 0; bool inList = false;
            var fixedQ = new List<Tok>();
            for (int k = 0; k < q.Count; k++)
            {
                var x = q[k];
                if (x.IsOp("(")) d++; else if (x.IsOp(")")) d--;
                if (d == 0 && x.Is("select")) { inList = true; n = 0; }
                else if (d == 0 && (x.Is("from") || x.Is("where") || x.Is("union"))) inList = false;
                else if (d == 0 && inList && x.IsOp(",")) n++;
                if (inList && d == 0 && x.K == TK.Str && x.V.Trim() == "" && n < types.Count && (k + 1 >= q.Count || q[k + 1].IsOp(",") || q[k + 1].Is("from") || q[k + 1].Is("as")))
                    fixedQ.Add(new Tok(TK.Num, Convert(x.V, types[n]) is var s && s.StartsWith("'") ? "'" + s.Trim('\'') + "'" : s));
                else fixedQ.Add(x);
            }
            body = Query(fixedQ);
            // the select items are converted to the target columns' types, as SQL Server does
            var items = SelectItems(fixedQ);
            if (items.Count == types.Count && items.All(x => !fixedQ[x.b - 1].IsOp("*")) && types.Any(x => ToType("", x) != ""))
                body = "select " + string.Join(", ", types.Select((x, c) => ToType("_q.c" + c, x))) + " from (" + body + ") _q("
                    + string.Join(", ", types.Select((x, c) => "c" + c)) + ")";
        }
        return "insert into " + Name(name) + colList + " " + body;
    }

    // schema and table of a name (db.dbo.t, db..t, dbo.t, t)
    static (string schema, string table) SchemaTable(List<Tok> name)
    {
        var parts = name.Where(k => k.IsName).Select(k => k.V.ToLowerInvariant()).ToList();
        bool dotdot = name.Where((k, x) => x > 0 && k.IsOp(".") && name[x - 1].IsOp(".")).Any();
        return (parts.Count >= 3 || dotdot ? parts[0] : null, parts[^1]);
    }

    // ---------- UPDATE ----------
    string Update(List<Tok> t)
    {
        int set = t.FindIndex(k => k.Is("set"));
        var target = Range(t, 1, set);
        int d = 0, from = -1, where = -1;
        for (int i = set; i < t.Count; i++)
        {
            if (t[i].IsOp("(")) d++; else if (t[i].IsOp(")")) d--;
            else if (d == 0 && t[i].Is("from") && from < 0) from = i;
            else if (d == 0 && t[i].Is("where") && where < 0) where = i;
        }
        var sets = SplitTop(Range(t, set + 1, from >= 0 ? from : where >= 0 ? where : t.Count), k => k.IsOp(","))
            .Select(s => { int eq = s.FindIndex(k => k.IsOp("=")); return (col: s[eq - 1].V, val: Range(s, eq + 1, s.Count)); }).ToList();
        string Value((string col, List<Tok> val) s) =>
            s.val.Count == 1 && s.val[0].K == TK.Str ? Convert(s.val[0].V, ColumnType(s.col)) : ToType(Expr(s.val), ColumnType(s.col));
        if (from < 0)
            return "update " + Name(target) + " set " + string.Join(", ", sets.Select(s => Ident(s.col) + " = " + Value(s)))
                + (where >= 0 ? " " + Expr(Range(t, where, t.Count)) : "");
        var fromToks = Range(t, from + 1, where >= 0 ? where : t.Count);
        // the FROM entry that is the target (by alias or by name)
        string tname = target[^1].V.ToLowerInvariant();
        List<Tok> real = null; string alias = null;
        for (int i = 0; i < fromToks.Count && real == null; i++)
        {
            if (!fromToks[i].IsName || (i > 0 && fromToks[i - 1].IsOp("."))) continue;
            int j = NameEnd(fromToks, i);
            var nm = Range(fromToks, i, j);
            int k = j; if (k < fromToks.Count && fromToks[k].Is("as")) k++;
            string al = k < fromToks.Count && fromToks[k].IsName && !IsJoinWord(fromToks[k]) ? fromToks[k].V.ToLowerInvariant() : null;
            if (al == tname || nm[^1].V.ToLowerInvariant() == tname) { real = nm; alias = al ?? nm[^1].V.ToLowerInvariant(); }
        }
        var w = where >= 0 ? " where " + Expr(Range(t, where + 1, t.Count)) : "";
        if (real == null)
            return "update " + Name(target) + " set " + string.Join(", ", sets.Select(s => Ident(s.col) + " = " + Value(s))) + " from " + Expr(fromToks) + w;
        // the joined rows are worked out apart from the target, so names resolve as in T-SQL
        var lits = sets.Select(s => s.val.Count == 1 && (s.val[0].K == TK.Str || s.val[0].K == TK.Num)).ToList();
        var vals = string.Concat(sets.Select((s, n) => lits[n] ? "" : ", " + Value(s) + " as _v" + n));
        var assign = string.Join(", ", sets.Select((s, n) => Ident(s.col) + " = " + (lits[n] ? Value(s) : "cast(_s._v" + n + " as " + (ColumnType(s.col) ?? "text") + ")")));
        return "update " + Name(real) + " as _u set " + assign + " from (select " + Ident(alias) + ".ctid as _ctid" + vals
            + " from " + Expr(fromToks) + w + ") _s where _u.ctid = _s._ctid";
    }

    static bool IsJoinWord(Tok k) => k.Is("join") || k.Is("left") || k.Is("right") || k.Is("inner") || k.Is("full") || k.Is("outer") || k.Is("cross") || k.Is("on") || k.Is("where") || k.Is("with");

    // ---------- DDL ----------
    string Create(List<Tok> t)
    {
        if (t[1].Is("view")) return "create view " + Name(Range(t, 2, NameEnd(t, 2))) + " as " + Query(Range(t, t.FindIndex(k => k.Is("as")) + 1, t.Count));
        // Only CREATE TABLE and CREATE VIEW are translated, while SQL Server also creates
        // procedures, indexes, functions and triggers.
        if (!t[1].Is("table")) throw new Exception($"CREATE {t[1].V} is not supported.");
        int open = t.FindIndex(k => k.IsOp("("));
        var name = Range(t, 2, open);
        int close = Close(t, open);
        var defs = SplitTop(Range(t, open + 1, close), k => k.IsOp(","));
        bool temp = name[^1].V.StartsWith("#");
        return (temp ? "create temp table " : "create table ") + Name(name) + " (" + string.Join(", ", defs.Select(ColumnDef)) + ")" + Spellings(name, defs);
    }

    // the columns' own spelling, kept as comments, names the result-set columns as SQL Server would
    string Spellings(List<Tok> table, List<List<Tok>> defs) => string.Concat(defs
        .Where(d => d.Count > 1 && d[0].IsName && !d[0].Is("constraint") && !d[0].Is("primary") && !d[0].Is("unique") && d[0].V != d[0].V.ToLowerInvariant())
        .Select(d => $"; comment on column {Name(table)}.{Ident(d[0].V)} is {Lit(d[0].V)}"));

    string ColumnDef(List<Tok> d)
    {
        if (d[0].Is("constraint") || d[0].Is("primary") || d[0].Is("unique"))
            return Expr(d.Where(k => !k.Is("clustered") && !k.Is("nonclustered")).TakeWhile(k => !k.Is("on")).ToList());
        var sb = new StringBuilder(Ident(d[0].V));
        int i = 1;
        string tname = d[i++].V.ToLowerInvariant(); string args = "";
        if (i < d.Count && d[i].IsOp("(")) { int c = Close(d, i); args = string.Concat(Range(d, i + 1, c).Select(k => k.V)); i = c + 1; }
        var type = MapType(tname, args);
        sb.Append(' ').Append(type);
        bool isDate = type.StartsWith("timestamp");
        for (; i < d.Count; i++)
        {
            var k = d[i];
            if (k.Is("identity"))
            {
                sb.Append(" generated by default as identity");
                if (i + 1 < d.Count && d[i + 1].IsOp("(")) i = Close(d, i + 1);
            }
            else if (k.Is("default"))
            {
                var e = new List<Tok>(); int j = i + 1;
                if (d[j].IsOp("(")) { int c = Close(d, j); e = Range(d, j + 1, c); i = c; } else { e.Add(d[j]); i = j; }
                while (e.Count == 1 || (e.Count > 2 && e[0].IsOp("(") && Close(e, 0) == e.Count - 1)) { if (e.Count == 1) break; e = Range(e, 1, e.Count - 1); }
                string v = e.Count == 1 && (e[0].K == TK.Str || e[0].K == TK.Num) ? (isDate && (e[0].V.Trim() == "" || e[0].V == "0") ? "'1900-01-01'" : e[0].K == TK.Str ? Convert(e[0].V, type) : e[0].V) : Expr(e);
                sb.Append(" default ").Append(v);
            }
            else if (k.Is("clustered") || k.Is("nonclustered")) { }
            else if (k.Is("constraint")) i++;
            else if (k.Is("with") && i + 1 < d.Count && d[i + 1].Is("values")) i++;
            else sb.Append(' ').Append(k.V.ToLowerInvariant());
        }
        // smalldatetime holds 1900-01-01 through 2079-06-06 23:59 only
        if (tname == "smalldatetime") sb.Append($" constraint {Ident("smalldatetime_" + d[0].V)} check ({Ident(d[0].V)} between '1900-01-01' and '2079-06-06 23:59')");
        return sb.ToString();
    }

    static string MapType(string name, string args)
    {
        switch (name)
        {
            case "varchar": case "nvarchar": case "sysname":
                // A varchar with no length becomes varchar(30) in column definitions too, while
                // SQL Server gives a declared column with no length a length of 1 and uses 30 only
                // in CAST and CONVERT.
                return "varchar" + (args == "" ? "(30)" : args.Equals("max", StringComparison.OrdinalIgnoreCase) ? "" : "(" + args + ")") + " collate compat.ci";
            case "char": case "nchar": return "char(" + (args == "" ? "1" : args) + ") collate compat.ci";
            case "text": case "ntext": return "text collate compat.ci";
            case "int": case "integer": return "integer";
            // tinyint becomes smallint, so values below 0 or above 255, which SQL Server rejects
            // for tinyint, are stored.
            case "smallint": case "tinyint": return "smallint";
            case "bigint": return "bigint";
            // bit becomes smallint and keeps any number, while SQL Server stores a bit as 0 or 1
            // and turns any nonzero value into 1.
            case "bit": return "smallint";
            case "numeric": case "decimal": return "numeric(" + (args == "" ? "18,0" : args) + ")";
            case "money": return "numeric(19,4)";
            case "smallmoney": return "numeric(10,4)";
            // float(n) is always double precision here, with its argument ignored; in SQL Server
            // float(1) through float(24) is a 4-byte real.
            case "float": return "double precision";
            case "real": return "real";
            // timestamp(0) keeps the seconds, while SQL Server rounds smalldatetime values to the
            // whole minute.
            case "smalldatetime": return "timestamp(0)";
            // date and datetime2 get datetime's three fractional digits, while SQL Server's date
            // has no time part and datetime2 keeps seven digits unless a smaller precision is
            // given.
            case "datetime": case "datetime2": case "date": return "timestamp(3)";
            // binary(n) becomes bytea, so values are not padded with zeros to n bytes as SQL
            // Server pads them.
            case "image": case "varbinary": case "binary": return "bytea";
            case "uniqueidentifier": return "uuid";
            default: return name + (args != "" ? "(" + args + ")" : "");
        }
    }

    string Alter(List<Tok> t)
    {
        int i = NameEnd(t, 2); var name = Range(t, 2, i);
        var head = "alter table " + Name(name) + " ";
        var rest = Range(t, i + 1, t.Count);
        if (t[i].Is("add"))
        {
            if (rest[0].Is("constraint") || rest[0].Is("primary")) return head + "add " + ColumnDef(rest);
            var defs = SplitTop(rest, k => k.IsOp(","));
            return head + string.Join(", ", defs.Select(x => "add " + ColumnDef(x))) + Spellings(name, defs);
        }
        if (t[i].Is("alter"))
        {
            int c = rest[0].Is("column") ? 1 : 0;
            var col = Ident(rest[c].V);
            var def = ColumnDef(Range(rest, c, rest.Count)).Split(" constraint ")[0];
            var type = def.Substring(col.Length + 1);
            bool notNull = type.Contains(" not null");
            bool isNull = !notNull && type.EndsWith(" null");
            type = type.Replace(" not null", "");
            if (isNull) type = type.Substring(0, type.Length - 5);
            return head + "alter column " + col + " type " + type + (notNull ? ", alter column " + col + " set not null" : isNull ? ", alter column " + col + " drop not null" : "");
        }
        return head + Expr(Range(t, i, t.Count));
    }

    // ---------- names ----------
    // end of a name like a, a.b, a.b.c, a..c starting at i
    static int NameEnd(List<Tok> t, int i)
    {
        if (i >= t.Count || !t[i].IsName) return i;
        i++;
        while (i + 1 < t.Count && t[i].IsOp("."))
        {
            int j = i + 1; while (j < t.Count && t[j].IsOp(".")) j++;
            if (j < t.Count && t[j].IsName) i = j + 1; else break;
        }
        return i;
    }

    string Ident(string s)
    {
        var l = s.ToLowerInvariant();
        if (l.StartsWith("#")) return "\"" + l + "\"";
        bool simple = l.Length > 0 && (char.IsLetter(l[0]) || l[0] == '_') && l.All(ch => char.IsLetterOrDigit(ch) || ch == '_' || ch == '$');
        return simple && !Reserved.Contains(l) ? l : "\"" + l.Replace("\"", "\"\"") + "\"";
    }

    // db.dbo.t -> db.t (db becomes a schema); dbo.t -> t; db..t -> db.t; alias.col stays.
    string Name(List<Tok> n)
    {
        var parts = new List<string>(); bool empty = false;
        for (int i = 0; i < n.Count; i++)
        {
            if (n[i].IsOp(".")) { if (i > 0 && n[i - 1].IsOp(".")) parts.Add(""); continue; }
            parts.Add(n[i].V);
        }
        if (parts.Count >= 3)
        {
            var db = parts[^3].ToLowerInvariant();
            cur.Databases.Add(db);
            // The schema between database and table is dropped, so db.dbo.t and db.sales.t name
            // the same table, while SQL Server keeps them apart.
            return Ident(db) + "." + Ident(parts[^1]);
        }
        if (parts.Count == 2 && parts[0].Equals("dbo", StringComparison.OrdinalIgnoreCase)) return Ident(parts[1]);
        return string.Join(".", parts.Select(Ident));
    }

    // ---------- expressions ----------
    string Expr(List<Tok> t)
    {
        t = CaseDates(t);
        var sb = new StringBuilder();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i];
            string piece;
            // WITH (NOLOCK) is dropped, so the read sees only committed rows, unlike SQL Server,
            // where the hint lets it read uncommitted changes.
            if (k.Is("with") && i + 1 < t.Count && t[i + 1].IsOp("(") && i + 2 < t.Count && t[i + 2].Is("nolock")) { i = Close(t, i + 1); continue; }
            if (k.IsOp("("))
            {
                int c = Close(t, i);
                var inner = Range(t, i + 1, c);
                piece = "(" + (inner.Count > 0 && inner[0].Is("select") ? Query(inner) : Expr(inner)) + ")";
                i = c;
            }
            else if (k.K == TK.Word && i + 1 < t.Count && t[i + 1].IsOp("(") && ((!IsKeyword(k.V) && !IsSqlWord(k.V)) || k.Is("left") || k.Is("right") || k.Is("cast")) && !(i > 0 && (t[i - 1].Is("table") || t[i - 1].Is("into") || t[i - 1].Is("join") || t[i - 1].Is("from"))))
            {
                int c = Close(t, i + 1);
                piece = Function(k.V.ToLowerInvariant(), SplitTop(Range(t, i + 2, c), x => x.IsOp(",")));
                i = c;
            }
            else if (k.K == TK.QWord || (k.K == TK.Word && !IsKeyword(k.V) && !IsSqlWord(k.V)))
            {
                var n = new List<Tok> { k };
                while (i + 2 < t.Count && t[i + 1].IsOp(".") && (t[i + 2].IsName || t[i + 2].IsOp(".") || t[i + 2].IsOp("*")))
                {
                    n.Add(t[i + 1]); i++;
                    if (t[i + 1].IsOp(".")) continue;
                    n.Add(t[i + 1]); i++;
                }
                piece = n[^1].IsOp("*") ? Name(n.Take(n.Count - 2).ToList()) + ".*" : Name(n);
            }
            else if (k.K == TK.Str)
            {
                // a literal compared with a date or number column: SQL Server converts it to the column's type
                string col = null;
                if (i >= 2 && IsCompare(t[i - 1]) && t[i - 2].IsName) col = t[i - 2].V;
                else if (i + 2 < t.Count && IsCompare(t[i + 1]) && t[i + 2].IsName && !(i + 3 < t.Count && t[i + 3].IsOp("("))) col = t[i + 2].V;
                var type = col != null ? ColumnType(col) : null;
                // SQL Server ignores trailing blanks when comparing strings
                var v = i >= 1 && (t[i - 1].IsOp("=") || t[i - 1].IsOp("<>")) ? k.V.TrimEnd(' ') : k.V;
                piece = Convert(v, type);
            }
            else if (k.K == TK.Num && IsStringColumn(t, i)) piece = "'" + k.V + "'";
            else if (k.Is("like")) piece = "~~~";
            else if (k.Is("not") && i + 1 < t.Count && t[i + 1].Is("like")) { piece = "!~~~"; i++; }
            else if (k.IsOp("*") && i + 1 < t.Count && t[i + 1].IsOp("=")) piece = "*";
            else if (k.K == TK.Word) piece = k.V.ToLowerInvariant();
            else piece = k.V;
            if (sb.Length > 0 && !piece.StartsWith(".") && !(sb[^1] == '.') && !(piece == "(" )) sb.Append(' ');
            sb.Append(piece);
        }
        return sb.ToString();
    }

    // a number compared with a char/varchar column is compared as SQL Server converts it
    bool IsStringColumn(List<Tok> t, int i)
    {
        string col = null;
        if (i >= 2 && IsCompare(t[i - 1]) && t[i - 2].IsName) col = t[i - 2].V;
        else if (i + 2 < t.Count && IsCompare(t[i + 1]) && t[i + 2].IsName && !(i + 3 < t.Count && (t[i + 3].IsOp("(") || t[i + 3].IsOp(".")))) col = t[i + 2].V;
        var type = col != null ? ColumnType(col) : null;
        return type != null && (type.StartsWith("character") || type == "text");
    }

    // CASE with a date or number branch: a '' branch is 1900-01-01 or 0, as SQL Server's type precedence makes it
    List<Tok> CaseDates(List<Tok> t)
    {
        for (int i = 0; i < t.Count; i++)
        {
            if (!t[i].Is("case")) continue;
            var branches = new List<(int a, int b)>(); int d = 0, nest = 0, from = -1;
            for (int j = i + 1; j < t.Count; j++)
            {
                var k = t[j];
                if (k.IsOp("(")) d++; else if (k.IsOp(")")) d--;
                if (d != 0) continue;
                if (k.Is("case")) nest++;
                else if (k.Is("end") && nest > 0) nest--;
                else if (nest == 0 && (k.Is("when") || k.Is("else") || k.Is("end")))
                {
                    if (from >= 0) branches.Add((from, j));
                    from = k.Is("else") ? j + 1 : -1;
                    if (k.Is("end")) break;
                }
                else if (nest == 0 && k.Is("then")) from = j + 1;
            }
            string Kind((int a, int b) b)
            {
                var x = Range(t, b.a, b.b);
                if (x.Count > 0 && (x[0].Is("getdate") || x[0].Is("dateadd"))) return "timestamp";
                if (x.Count == 1 && x[0].K == TK.Num) return "numeric";
                var last = x.Count == 1 || (x.Count == 3 && x[1].IsOp(".")) ? x[^1] : null;
                var ty = last != null && last.IsName ? ColumnType(last.V) : null;
                return ty == null ? null : ty.StartsWith("timestamp") ? "timestamp" : ty.StartsWith("numeric") || ty is "integer" or "smallint" or "bigint" ? "numeric" : null;
            }
            var kinds = branches.Select(Kind).ToList();
            // A '' branch beside a decimal column also becomes 0 here, where SQL Server fails the
            // conversion to decimal.
            var to = kinds.Contains("timestamp") ? "'1900-01-01'" : kinds.Contains("numeric") ? "0" : null;
            if (to == null) continue;
            t = new List<Tok>(t);
            foreach (var b in branches)
                if (b.b - b.a == 1 && t[b.a].K == TK.Str && t[b.a].V.Trim() == "") t[b.a] = new Tok(TK.Num, to);
        }
        return t;
    }

    static bool IsCompare(Tok k) => k.K == TK.Op && k.V is "=" or "<>" or "<" or ">" or "<=" or ">=";

    static readonly HashSet<string> SqlWords = new(StringComparer.OrdinalIgnoreCase)
        { "is", "between", "exists", "like", "escape", "left", "right", "inner", "outer", "full", "cross", "join", "by", "set", "values", "top", "percent", "delete", "update", "insert", "drop", "truncate", "alter", "add", "exec", "if", "else", "begin", "go", "nulls", "first", "last", "asc", "desc", "ties", "clustered", "nonclustered", "identity", "index", "key", "off", "column", "constraint", "cascade", "over" };
    static bool IsSqlWord(string w) => SqlWords.Contains(w);

    static readonly HashSet<string> DateParts = new(StringComparer.OrdinalIgnoreCase)
        { "year", "yy", "yyyy", "quarter", "qq", "q", "month", "mm", "m", "dayofyear", "dy", "y", "day", "dd", "d", "week", "wk", "ww", "weekday", "dw", "w", "hour", "hh", "minute", "mi", "n", "second", "ss", "s", "millisecond", "ms" };

    string Function(string f, List<List<Tok>> args)
    {
        string A(int n) => Expr(args[n]);
        string Part(int n) => "'" + args[n][0].V.ToLowerInvariant() + "'";
        switch (f)
        {
            case "isnull":
                return args[1].Count == 1 && args[1][0].K is TK.Str or TK.Num ? $"coalesce({A(0)}, compat._cv({A(0)}, {Lit(args[1][0].V)}))" : $"coalesce({A(0)}, {A(1)})";
            case "getdate": return "compat.getdate()";
            case "dateadd": return $"compat._dateadd({Part(0)}, {A(1)}, compat._dt({A(2)}))";
            case "datediff": return $"compat._datediff({Part(0)}, compat._dt({A(1)}), compat._dt({A(2)}))";
            case "datepart": return $"compat._datepart({Part(0)}, compat._dt({A(1)}))";
            case "year": case "month": case "day": return $"compat._datepart('{f}', compat._dt({A(0)}))";
            case "convert":
                {
                    var (tn, ta) = TypeOf(args[0]);
                    return CastTo(tn, ta, A(1), args.Count > 2 ? A(2) : "0");
                }
            case "cast":
                {
                    var all = args[0]; int asAt = all.FindLastIndex(k => k.Is("as"));
                    var (tn, ta) = TypeOf(Range(all, asAt + 1, all.Count));
                    return CastTo(tn, ta, Expr(Range(all, 0, asAt)), "0");
                }
            case "object_name": return $"compat.object_name({A(0)})";
            case "count": case "sum": case "max": case "min": case "avg":
                return f + "(" + string.Join(", ", args.Select(x => x.Count == 1 && x[0].IsOp("*") ? "*" : Expr(x))) + ")";
            default:
                return (f.StartsWith("#") ? Ident(f) : f) + "(" + string.Join(", ", args.Where(x => x.Count > 0).Select(Expr)) + ")";
        }
    }

    static (string name, string args) TypeOf(List<Tok> t)
    {
        var name = t[0].V.ToLowerInvariant();
        return (name, t.Count > 2 ? string.Concat(t.Skip(2).Take(t.Count - 3).Select(k => k.V)) : "");
    }

    static string CastTo(string tn, string ta, string e, string style)
    {
        switch (tn)
        {
            case "char": case "nchar": case "varchar": case "nvarchar":
                return $"cast(compat._str({e}, {style}) as {MapType(tn, ta).Replace(" collate compat.ci", "")})";
            case "text": case "ntext": return $"compat._str({e}, {style})";
            case "int": case "integer": case "smallint": case "tinyint": case "bigint": case "bit":
                return $"cast(trunc(compat._num({e})) as {MapType(tn, ta)})";
            case "numeric": case "decimal": case "money": case "float": case "real":
                return $"cast(compat._num({e}) as {MapType(tn, ta)})";
            case "datetime": case "smalldatetime": case "date": case "datetime2":
                return $"cast(compat._dt({e}) as {MapType(tn, ta)})";
            default: return $"cast({e} as {MapType(tn, ta)})";
        }
    }
}
