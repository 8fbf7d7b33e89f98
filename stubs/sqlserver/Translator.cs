// Stand-in for Microsoft SQL Server: reads T-SQL (tokens, statements, IF/BEGIN…END blocks) and writes the
// PostgreSQL text of each statement: names folded to lower case, SQL Server types, functions and clauses
// turned into their PostgreSQL counterparts (the helpers they call are made by Catalog.Bootstrap).
using System.Text;

namespace SqlServerStandIn;

enum K { Word, Id, Str, Num, Var, Op }

sealed class Tok
{
    public K K; public string V; public int Pos, End; public bool N;
    public bool Is(string w) => K == K.Word && string.Equals(V, w, StringComparison.OrdinalIgnoreCase);
    public bool Op(string o) => K == K.Op && V == o;
    public bool Name => K == K.Word || K == K.Id;
    public string L => V.ToLowerInvariant();
    public string U => V.ToUpperInvariant();
}

abstract class Node { }
sealed class Stmt : Node { public List<Tok> T; public string Src; public string Text => Src[T[0].Pos..T[^1].End]; }
sealed class IfN : Node { public List<Tok> Cond; public Node Then, Else; }
sealed class BlockN : Node { public List<Node> Body = new(); }

/// <summary>Per-statement hooks: how variables, @@ values and positional INSERT column lists are resolved.</summary>
sealed class Hooks
{
    public Func<string, string> Var, AtAt, InsertCols;
    public Action<string> Lock;
    public string Kind;
}

static class Tsql
{
    #region Tokens
    public static List<Tok> Lex(string s)
    {
        var r = new List<Tok>(); int i = 0, n = s.Length;
        while (i < n)
        {
            char c = s[i];
            if (char.IsWhiteSpace(c)) { i++; continue; }
            if (c == '-' && i + 1 < n && s[i + 1] == '-') { while (i < n && s[i] != '\n') i++; continue; }
            if (c == '/' && i + 1 < n && s[i + 1] == '*')
            {
                int d = 0;
                do { if (s[i] == '/' && i + 1 < n && s[i + 1] == '*') { d++; i += 2; } else if (s[i] == '*' && i + 1 < n && s[i + 1] == '/') { d--; i += 2; } else i++; } while (d > 0 && i < n);
                continue;
            }
            int st = i; var t = new Tok { Pos = i };
            if ((c == 'N' || c == 'n') && i + 1 < n && s[i + 1] == '\'') { t.N = true; i++; c = '\''; }
            if (c == '\'') { t.K = K.Str; t.V = Quoted(s, ref i, '\''); }
            else if (c == '[') { t.K = K.Id; t.V = Quoted(s, ref i, ']'); }
            else if (c == '"') { t.K = K.Id; t.V = Quoted(s, ref i, '"'); }
            else if (c == '@') { i++; if (i < n && s[i] == '@') i++; while (i < n && IsW(s[i])) i++; t.K = K.Var; t.V = s[st..i]; }
            else if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(s[i + 1])))
            {
                if (c == '0' && i + 1 < n && (s[i + 1] | 32) == 'x') { i += 2; while (i < n && Uri.IsHexDigit(s[i])) i++; }
                else
                {
                    while (i < n && (char.IsDigit(s[i]) || s[i] == '.')) i++;
                    if (i + 1 < n && (s[i] | 32) == 'e' && (char.IsDigit(s[i + 1]) || s[i + 1] == '-' || s[i + 1] == '+')) { i += 2; while (i < n && char.IsDigit(s[i])) i++; }
                }
                t.K = K.Num; t.V = s[st..i];
            }
            else if (char.IsLetter(c) || c == '_' || c == '#')
            {
                while (i < n && IsW(s[i])) i++;
                t.K = K.Word; t.V = s[st..i];
                // GO is a batch separator of client tools such as sqlcmd, and SQL Server itself
                // rejects it as a syntax error. Here a GO alone on its line is taken as a
                // separator, and a repeat count after it is skipped and ignored.
                if (t.Is("GO") && Alone(s, st, i)) { t.K = K.Op; t.V = "GO"; while (i < n && s[i] != '\n') i++; }
            }
            else
            {
                string two = i + 1 < n ? s.Substring(i, 2) : "";
                t.K = K.Op;
                if (two is "<=" or ">=" or "<>" or "!=" or "!<" or "!>" or "||") { t.V = two; i += 2; } else { t.V = c.ToString(); i++; }
            }
            t.End = i; r.Add(t);
        }
        return r;
    }

    static bool IsW(char c) => char.IsLetterOrDigit(c) || c == '_' || c == '#' || c == '$' || c == '@';

    static string Quoted(string s, ref int i, char close)
    {
        var sb = new StringBuilder(); i++;
        while (i < s.Length)
        {
            if (s[i] == close) { if (i + 1 < s.Length && s[i + 1] == close) { sb.Append(close); i += 2; continue; } i++; return sb.ToString(); }
            sb.Append(s[i++]);
        }
        throw new SqlErr(105, "Unclosed quotation mark after the character string '" + sb + "'.");
    }

    static bool Alone(string s, int a, int b)
    {
        for (int i = a - 1; i >= 0 && s[i] != '\n'; i--) if (!char.IsWhiteSpace(s[i])) return false;
        for (int i = b; i < s.Length && s[i] != '\n'; i++) if (!char.IsWhiteSpace(s[i]) && !char.IsDigit(s[i])) return false;
        return true;
    }

    public static int Close(List<Tok> t, int i, int b)
    {
        for (int d = 0; i < b; i++) { if (t[i].Op("(")) d++; else if (t[i].Op(")") && --d == 0) return i; }
        throw new SqlErr(102, "Incorrect syntax near '('.");
    }

    /// <summary>Splits a token range at the commas of its own level.</summary>
    public static List<(int a, int b)> Split(List<Tok> t, int a, int b)
    {
        var r = new List<(int, int)>(); int s = a, d = 0;
        for (int i = a; i < b; i++)
        {
            if (t[i].Op("(")) d++; else if (t[i].Op(")")) d--;
            else if (d == 0 && t[i].Op(",")) { r.Add((s, i)); s = i + 1; }
        }
        if (b > s) r.Add((s, b));
        return r;
    }
    #endregion

    #region Statements
    static readonly HashSet<string> Starts = new(StringComparer.OrdinalIgnoreCase) { "SELECT", "INSERT", "UPDATE", "DELETE", "CREATE", "ALTER", "DROP", "DECLARE", "SET", "IF", "BEGIN", "RETURN", "EXEC", "EXECUTE", "USE", "PRINT", "BACKUP", "RESTORE", "TRUNCATE", "COMMIT", "ROLLBACK", "GRANT", "DENY", "REVOKE", "DBCC", "CHECKPOINT" };

    /// <summary>Parses a batch into statements; T-SQL needs no ';' between them, so a statement ends where
    /// a keyword that starts another one stands at its own level.</summary>
    public static List<Node> Parse(string src)
    {
        var t = Lex(src); int i = 0; var l = new List<Node>();
        while (i < t.Count) { if (t[i].Op(";") || t[i].Op("GO")) { i++; continue; } l.Add(One(t, ref i, src)); }
        return l;
    }

    static Node One(List<Tok> t, ref int i, string src)
    {
        var w = t[i];
        if (w.Is("BEGIN") && !(i + 1 < t.Count && (t[i + 1].Is("TRAN") || t[i + 1].Is("TRANSACTION") || t[i + 1].Is("DISTRIBUTED"))))
        {
            i++; var b = new BlockN();
            while (i < t.Count && !t[i].Is("END")) { if (t[i].Op(";")) { i++; continue; } b.Body.Add(One(t, ref i, src)); }
            i++; return b;
        }
        if (w.Is("IF"))
        {
            i++; var cond = Collect(t, ref i, "IF"); var body = One(t, ref i, src);
            int k = i; while (k < t.Count && t[k].Op(";")) k++;
            Node el = null; if (k < t.Count && t[k].Is("ELSE")) { i = k + 1; el = One(t, ref i, src); }
            return new IfN { Cond = cond, Then = body, Else = el };
        }
        if ((w.Is("CREATE") || w.Is("ALTER")) && i + 1 < t.Count && (t[i + 1].Is("PROC") || t[i + 1].Is("PROCEDURE") || t[i + 1].Is("OR")))
        {
            int a = i; while (i < t.Count && !t[i].Op("GO")) i++;
            return new Stmt { T = t.GetRange(a, i - a), Src = src };
        }
        return new Stmt { T = Collect(t, ref i, null), Src = src };
    }

    static List<Tok> Collect(List<Tok> t, ref int i, string first)
    {
        var r = new List<Tok>(); int d = 0, cas = 0; bool sel = false, vals = false;
        first ??= t[i].U;
        for (; i < t.Count; i++)
        {
            var k = t[i];
            if (d == 0 && (k.Op(";") || k.Op("GO"))) break;
            if (d == 0 && k.K == K.Word)
            {
                string u = k.U;
                if (u == "CASE") cas++;
                else if (u == "END") { if (cas > 0) cas--; else break; }
                else if (u == "ELSE" && cas == 0) break;
                else if (r.Count > 0 && Starts.Contains(u) && !Continues(u, first, r[^1], sel, vals)) break;
                if (u == "SELECT") sel = true; else if (u == "VALUES") vals = true;
            }
            if (k.Op("(")) d++; else if (k.Op(")")) d--;
            r.Add(k);
        }
        if (r.Count == 0) throw new SqlErr(102, "Incorrect syntax near '" + (i < t.Count ? t[i].V : "end of batch") + "'.");
        return r;
    }

    static bool Continues(string u, string first, Tok prev, bool sel, bool vals) => u switch
    {
        "SELECT" => prev.Is("UNION") || prev.Is("ALL") || prev.Is("EXCEPT") || prev.Is("INTERSECT") || (first is "INSERT" or "WITH" && !sel && !vals) || (first is "CREATE" or "ALTER" && prev.Is("AS")),
        "SET" => first is "UPDATE" or "ALTER",
        "UPDATE" or "DELETE" => prev.Is("ON"),
        "DROP" => first == "ALTER",
        "ROLLBACK" => prev.Is("WITH"),
        "EXEC" or "EXECUTE" => first is "INSERT" or "GRANT" or "DENY" or "REVOKE",
        _ => false
    };
    #endregion

    #region Expressions
    static readonly HashSet<string> PgOnly = new() { "limit", "offset", "analyse", "analyze", "array", "asymmetric", "both", "do", "leading", "trailing", "placing", "returning", "symmetric", "variadic", "window", "lateral", "verbose", "freeze", "ilike", "notnull", "similar", "localtime", "localtimestamp", "current_role", "current_catalog", "true", "false", "concurrently", "tablesample", "overlaps", "isnull" };
    public static string Q(string s) => "\"" + s.Replace("\"", "\"\"") + "\"";
    public static string Ident(Tok k) => k.K == K.Id || PgOnly.Contains(k.L) || k.V.Any(ch => !(char.IsLetterOrDigit(ch) || ch == '_')) ? Q(k.L) : k.L;

    /// <summary>A dotted name: "dbo" parts go (the database's own schema is on the search path), and
    /// db.dbo.table becomes the schema of that database.</summary>
    public static int Chain(List<Tok> t, int i, int b, out List<Tok> parts, out bool star)
    {
        parts = new List<Tok> { t[i] }; star = false;
        while (i + 2 < b && t[i + 1].Op("."))
        {
            if (t[i + 2].Name) { parts.Add(t[i + 2]); i += 2; }
            else if (t[i + 2].Op(".")) { parts.Add(null); i += 1; }
            else if (t[i + 2].Op("*")) { star = true; i += 2; break; }
            else break;
        }
        if (parts[^1] == null) throw new SqlErr(102, "Incorrect syntax near '.'.");
        if (parts.Count > 3) parts.RemoveRange(0, parts.Count - 3);
        for (int p = parts.Count - 2; p >= 0; p--) if (parts[p] == null || (parts[p].Name && parts[p].L == "dbo")) parts.RemoveAt(p);
        return i;
    }

    public static string ChainText(List<Tok> parts) => string.Join(".", parts.Select(Ident));

    public static string Tr(List<Tok> t, Hooks x) => Tr(t, 0, t.Count, x);

    /// <summary>Translates tokens [a,b) of one statement (or of one parenthesised part of it).</summary>
    public static string Tr(List<Tok> t, int a, int b, Hooks x)
    {
        var sb = new StringBuilder(); string limit = null; bool order = false, desc = false, set = false;
        void Put(string s) { if (sb.Length > 0 && sb[^1] != '(' && s != ")" && s != ",") sb.Append(' '); sb.Append(s); }
        for (int i = a; i < b; i++)
        {
            var k = t[i];
            if (k.Op("("))
            {
                int j = Close(t, i, b);
                Put("(" + Tr(t, i + 1, j, x) + ")");
                i = j; continue;
            }
            if (k.Op(",") && order) { sb.Append(desc ? " NULLS LAST" : " NULLS FIRST"); desc = false; }
            switch (k.K)
            {
                case K.Str: Put(i > a && t[i - 1].Is("AS") ? Q(k.V) : "'" + k.V.Replace("'", "''") + "'"); continue;
                case K.Num: Put(k.V.StartsWith("0x", StringComparison.OrdinalIgnoreCase) ? "'\\x" + k.V[2..] + "'::bytea" : k.V); continue;
                case K.Var: Put(k.V.StartsWith("@@") ? x.AtAt(k.U) : x.Var(k.V)); continue;
                case K.Op: Put(k.V switch { "!<" => ">=", "!>" => "<=", _ => k.V }); continue;
            }
            string u = k.U;
            if (k.K == K.Word && i + 1 < b && t[i + 1].Op("("))
            {
                int j = Close(t, i + 1, b);
                string f = Func(t, u, i + 2, j, x);
                if (f != null) { Put(f); i = j; continue; }
            }
            if (k.K == K.Word)
            {
                switch (u)
                {
                    case "TOP":
                        if (t[i + 1].Op("(")) { int j = Close(t, i + 1, b); limit = Tr(t, i + 2, j, x); i = j; } else { limit = Tr(t, i + 1, i + 2, x); i++; }
                        // TOP n PERCENT drops the limit, so every row comes back, where SQL Server
                        // returns that share of the rows.
                        if (i + 1 < b && t[i + 1].Is("PERCENT")) { i++; limit = null; }
                        continue;
                    case "ORDER": if (i + 1 < b && t[i + 1].Is("BY")) { order = true; Put("ORDER BY"); i++; continue; } break;
                    case "DESC": if (order) desc = true; break;
                    case "SET": if (x.Kind == "UPDATE") set = true; break;
                    case "FROM": case "WHERE": set = false; break;
                    case "CURRENT_TIMESTAMP": Put("getdate()"); continue;
                    case "DELETE": if (i == a && i + 1 < b && !t[i + 1].Is("FROM")) { Put("DELETE FROM"); continue; } break;
                    case "INSERT": if (i == a && i + 1 < b && !t[i + 1].Is("INTO")) { Put("INSERT INTO"); continue; } break;
                }
            }
            int e = Chain(t, i, b, out var parts, out bool star);
            string name = set && parts.Count > 1 && e + 1 < b && t[e + 1].Op("=") && (t[i - 1].Is("SET") || t[i - 1].Op(",")) ? Ident(parts[^1]) : ChainText(parts);
            Put(name + (star ? ".*" : ""));
            // WITH (UPDLOCK, HOLDLOCK) goes, and the table is locked until the transaction ends, as those hints' locks are.
            if (e + 2 < b && t[e + 1].Is("WITH") && t[e + 2].Op("(") && Hint(t, e + 3, Close(t, e + 2, b))) { x.Lock?.Invoke(name); e = Close(t, e + 2, b); }
            if (i > a && (t[i - 1].Is("INTO") || t[i - 1].Is("INSERT")) && x.Kind == "INSERT" && e + 1 < b && (t[e + 1].Is("VALUES") || t[e + 1].Is("SELECT") || t[e + 1].Is("DEFAULT") || t[e + 1].Is("EXEC") || (t[e + 1].Op("(") && t[e + 2].Is("SELECT"))))
            {
                string cols = x.InsertCols?.Invoke(name); if (cols != null) Put(cols);
            }
            i = e;
        }
        if (order) sb.Append(desc ? " NULLS LAST" : " NULLS FIRST");
        if (limit != null) sb.Append(" LIMIT " + limit);
        return sb.ToString();
    }

    /// <summary>Whether tokens [a,b) are the lock hints UPDLOCK and HOLDLOCK, alone or together.</summary>
    static bool Hint(List<Tok> t, int a, int b) => b > a && t.Skip(a).Take(b - a).All(z => z.Op(",") || z.Is("UPDLOCK") || z.Is("HOLDLOCK"));

    /// <summary>SQL Server functions: some are renamed or rebuilt here, the others are kept by name
    /// (PostgreSQL has them, or Catalog.Bootstrap made them: len, datepart, dateadd, object_id, ...).</summary>
    static string Func(List<Tok> t, string u, int a, int b, Hooks x)
    {
        string Args() => Tr(t, a, b, x);
        var sp = Split(t, a, b);
        switch (u)
        {
            case "ISNULL": return (sp[0].b - sp[0].a == 1 && (t[a].Is("NULL") || t[a].K == K.Str) ? "coalesce(" : "tsql_isnull(") + Args() + ")";
            case "NEWID": return "gen_random_uuid()";
            case "GETDATE": return "getdate()";
            case "COUNT": return "CAST(count(" + Args() + ") AS int)";
            case "SUM": return "tsql_sum(" + Args() + ")";
            case "DATEPART": case "DATEADD":
                return u.ToLowerInvariant() + "('" + t[a].L + "'" + string.Concat(sp.Skip(1).Select(r => ", " + Tr(t, r.a, r.b, x))) + ")";
            case "CAST":
                for (int i = b - 1; i > a; i--)
                    if (t[i].Is("AS")) { int j = i + 1; return "CAST(" + Tr(t, a, i, x) + " AS " + Type(t, ref j, true, out _) + ")"; }
                return null;
            case "CONVERT":
                {
                    int j = sp[0].a; string ty = Type(t, ref j, true, out _); string e = Tr(t, sp[1].a, sp[1].b, x);
                    // Only the styles listed here are applied. Any other style number is ignored
                    // and the value is cast plainly, where SQL Server formats by that style or
                    // raises an error for one it does not know.
                    string fmt = sp.Count > 2 ? t[sp[2].a].V switch { "101" => "MM/DD/YYYY", "103" => "DD/MM/YYYY", "104" => "DD.MM.YYYY", "105" => "DD-MM-YYYY", "111" => "YYYY/MM/DD", "112" => "YYYYMMDD", "120" or "20" => "YYYY-MM-DD HH24:MI:SS", "121" or "21" => "YYYY-MM-DD HH24:MI:SS.MS", "108" => "HH24:MI:SS", "23" => "YYYY-MM-DD", _ => null } : null;
                    if (fmt == null) return "CAST(" + e + " AS " + ty + ")";
                    if (ty.StartsWith("timestamp") || ty == "date") return "CAST(to_timestamp(CAST(" + e + " AS text), '" + fmt + "') AS " + ty + ")";
                    return "CAST(to_char(CAST(" + e + " AS timestamp), '" + fmt + "') AS " + ty + ")";
                }
        }
        return null;
    }

    /// <summary>A SQL Server type name (with its arguments) as PostgreSQL's type. Strings are citext so that
    /// they compare as SQL Server's default collation does, ignoring case; a column's length is kept by a check
    /// (len gives it). In a CAST the length truncates as SQL Server's does.</summary>
    public static string Type(List<Tok> t, ref int i, bool cast, out int len)
    {
        len = -1; string n = t[i].L; i++;
        var args = new List<string>();
        if (i < t.Count && t[i].Op("(")) { int j = Close(t, i, t.Count); for (int k = i + 1; k < j; k++) if (!t[k].Op(",")) args.Add(t[k].L); i = j + 1; }
        if (n is "char" or "nchar" or "varchar" or "nvarchar" or "sysname" && args.Count > 0 && args[0] != "max") len = int.Parse(args[0]);
        if (n == "sysname") len = 128;
        return n switch
        {
            "int" or "integer" => "integer",
            "bigint" => "bigint",
            "smallint" => "smallint",
            "tinyint" => "tinyint",
            "bit" => "boolean",
            "decimal" or "numeric" or "dec" => args.Count == 0 ? "numeric(18,0)" : "numeric(" + string.Join(",", args) + ")",
            "money" => "numeric(19,4)",
            "smallmoney" => "numeric(10,4)",
            "float" => args.Count > 0 && int.Parse(args[0]) <= 24 ? "real" : "double precision",
            "real" => "real",
            "datetime" => "timestamp(3)",
            "smalldatetime" => "timestamp(0)",
            "datetime2" => "timestamp",
            "date" => "date",
            "time" => "time",
            "datetimeoffset" => "timestamptz",
            "char" or "nchar" or "varchar" or "nvarchar" or "sysname" => cast && len > 0 ? "varchar(" + len + ")" : "citext",
            "text" or "ntext" or "xml" => "citext",
            "binary" or "varbinary" or "image" or "timestamp" or "rowversion" => "bytea",
            "uniqueidentifier" => "uuid",
            "sql_variant" => "text",
            _ => throw new SqlErr(2715, "Column, parameter, or variable: Cannot find data type " + n + ".")
        };
    }
    #endregion

    #region Definitions
    /// <summary>Drops what only SQL Server's storage uses: CLUSTERED, WITH (PAD_INDEX…), ON [PRIMARY], COLLATE,
    /// WITH CHECK, ROWGUIDCOL, NOT FOR REPLICATION, and ASC/DESC inside key lists; a UNIQUE key gets NULLS NOT DISTINCT.</summary>
    public static List<Tok> Clean(List<Tok> t, bool keys)
    {
        var r = new List<Tok>();
        for (int i = 0; i < t.Count; i++)
        {
            var k = t[i]; var nx = i + 1 < t.Count ? t[i + 1] : null;
            if (k.Is("CLUSTERED") || k.Is("NONCLUSTERED") || k.Is("ROWGUIDCOL") || k.Is("SPARSE") || (keys && (k.Is("ASC") || k.Is("DESC")))) continue;
            if (k.Is("COLLATE") || k.Is("TEXTIMAGE_ON") || k.Is("FILESTREAM_ON")) { i++; continue; }
            if (k.Is("WITH") && nx != null && (nx.Is("CHECK") || nx.Is("NOCHECK"))) { i++; continue; }
            if (k.Is("WITH") && nx != null && nx.Op("(")) { int j = Close(t, i + 1, t.Count); if (t.Skip(i).Take(j - i).Any(z => z.Op("=") || z.Is("FILLFACTOR"))) { i = j; continue; } }
            if (k.Is("ON") && nx != null && nx.Name && (nx.L == "primary" || nx.L == "default") && !(i + 2 < t.Count && t[i + 2].Is("KEY"))) { i++; continue; }
            if (k.Is("NOT") && nx != null && nx.Is("FOR") && i + 2 < t.Count && t[i + 2].Is("REPLICATION")) { i += 2; continue; }
            r.Add(k);
            // SQL Server's UNIQUE takes NULL as one value: a second row with the same NULLs is a duplicate.
            if (keys && k.Is("UNIQUE")) r.AddRange(new[] { "NULLS", "NOT", "DISTINCT" }.Select(w => new Tok { K = K.Word, V = w }));
        }
        return r;
    }

    /// <summary>One column definition: name, mapped type, IDENTITY as a PostgreSQL identity column, the rest
    /// (NULL, DEFAULT, keys, references) translated, and a length check for (n)char/(n)varchar(n).</summary>
    public static string Column(List<Tok> t, Hooks x, string table, List<string> post)
    {
        post.Add(Comment("COLUMN " + table + "." + Ident(t[0]), t[0].V));
        int i = 1; string ty = Type(t, ref i, false, out int len);
        var sb = new StringBuilder(Ident(t[0]) + " " + ty);
        var rest = new List<Tok>();
        void Flush() { if (rest.Count > 0) sb.Append(' ').Append(Tr(rest, x)); rest.Clear(); }
        for (; i < t.Count; i++)
        {
            if (t[i].Is("IDENTITY"))
            {
                Flush(); string seed = "1", inc = "1";
                if (i + 1 < t.Count && t[i + 1].Op("(")) { int j = Close(t, i + 1, t.Count); var p = Split(t, i + 2, j); seed = string.Concat(t.Skip(p[0].a).Take(p[0].b - p[0].a).Select(z => z.V)); if (p.Count > 1) inc = string.Concat(t.Skip(p[1].a).Take(p[1].b - p[1].a).Select(z => z.V)); i = j; }
                // BY DEFAULT lets an INSERT give the column an explicit value at any time, where
                // SQL Server rejects one unless SET IDENTITY_INSERT is ON for the table.
                sb.Append($" GENERATED BY DEFAULT AS IDENTITY (START WITH {seed} INCREMENT BY {inc})");
            }
            else rest.Add(t[i]);
        }
        Flush();
        if (len > 0) sb.Append($" CONSTRAINT {Q("len_" + t[0].L)} CHECK (char_length({Ident(t[0])}) <= {len})");
        return sb.ToString();
    }

    static readonly HashSet<string> ConstraintWords = new(StringComparer.OrdinalIgnoreCase) { "CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK" };

    /// <summary>The spelling of a table or column name, kept as its PostgreSQL comment (PostgreSQL folds the
    /// name itself to lower case) so that results and sys views show the name as the definition wrote it.</summary>
    public static string Comment(string what, string spelled) => $"COMMENT ON {what} IS '{spelled.Replace("'", "''")}'";

    /// <summary>CREATE TABLE, ALTER TABLE, CREATE INDEX and CREATE VIEW as PostgreSQL takes them; post gets the
    /// statements that keep the names' spelling.</summary>
    public static string Ddl(List<Tok> t0, Hooks x, List<string> post)
    {
        var t = Clean(t0, false);
        string w1 = t[1].U;
        if (t[0].Is("CREATE") && w1 == "TABLE")
        {
            int e = Chain(t, 2, t.Count, out var parts, out _); string tn = ChainText(parts);
            post.Add(Comment("TABLE " + tn, parts[^1].V));
            int p = e + 1, j = Close(t, p, t.Count);
            var items = new List<string>();
            foreach (var (a, b) in Split(t, p + 1, j))
            {
                var el = t.GetRange(a, b - a);
                // An inline INDEX clause is dropped, so no index is made for it, where SQL Server
                // creates one.
                if (el[0].Is("INDEX")) continue;
                if (ConstraintWords.Contains(el[0].V)) { items.Add(Tr(Clean(el, true), x)); continue; }
                // SQL Server also takes a table constraint (with its column list) written after a column without a comma.
                int k = el.FindIndex(1, z => z.Is("FOREIGN") || z.Is("PRIMARY") || z.Is("UNIQUE"));
                int n = k + (k > 0 && el[k].Is("PRIMARY") ? 2 : 1);
                if (k > 0 && (el[k].Is("FOREIGN") || (n < el.Count && el[n].Op("("))))
                {
                    if (el[k - 2].Is("CONSTRAINT")) k -= 2;
                    items.Add(Column(el.GetRange(0, k), x, tn, post)); items.Add(Tr(Clean(el.GetRange(k, el.Count - k), true), x));
                }
                else items.Add(Column(el, x, tn, post));
            }
            return "CREATE TABLE " + tn + " (" + string.Join(", ", items) + ")";
        }
        if (t[0].Is("ALTER") && w1 == "TABLE")
        {
            int e = Chain(t, 2, t.Count, out var parts, out _); string tn = ChainText(parts); int i = e + 1;
            // ALTER TABLE with CHECK or NOCHECK CONSTRAINT gives no statement, so no constraint is
            // enabled or disabled, where SQL Server switches them.
            if (t[i].Is("CHECK") || t[i].Is("NOCHECK")) return null;
            if (t[i].Is("ADD"))
            {
                int d = t[i + 1].Is("CONSTRAINT") ? i + 3 : i + 1;
                if (d < t.Count && t[d].Is("DEFAULT"))
                {
                    int f = t.FindIndex(i, z => z.Is("FOR"));
                    return $"ALTER TABLE {tn} ALTER COLUMN {Ident(t[f + 1])} SET DEFAULT {Tr(t, d + 1, f, x)}";
                }
                if (ConstraintWords.Contains(t[i + 1].V)) return $"ALTER TABLE {tn} ADD " + Tr(Clean(t.GetRange(i + 1, t.Count - i - 1), true), x);
                return $"ALTER TABLE {tn} " + string.Join(", ", Split(t, i + 1, t.Count).Select(r => "ADD COLUMN " + Column(t.GetRange(r.a, r.b - r.a), x, tn, post)));
            }
            if (t[i].Is("ALTER") && t[i + 1].Is("COLUMN"))
            {
                var c = t[i + 2]; int k = i + 3; string ty = Type(t, ref k, false, out int len); string cn = Ident(c);
                var sb = new StringBuilder($"ALTER TABLE {tn} DROP CONSTRAINT IF EXISTS {Q("len_" + c.L)}, ALTER COLUMN {cn} TYPE {ty} USING {cn}::{ty}");
                if (k < t.Count && t[k].Is("NOT")) sb.Append($", ALTER COLUMN {cn} SET NOT NULL"); else if (k < t.Count && t[k].Is("NULL")) sb.Append($", ALTER COLUMN {cn} DROP NOT NULL");
                if (len > 0) sb.Append($", ADD CONSTRAINT {Q("len_" + c.L)} CHECK (char_length({cn}) <= {len})");
                return sb.ToString();
            }
            return $"ALTER TABLE {tn} " + Tr(t, i, t.Count, x);
        }
        int ix = t.FindIndex(z => z.Is("INDEX"));
        if (ix > 0 && ix <= 3 && t[0].Is("CREATE"))
        {
            int on = t.FindIndex(ix, z => z.Is("ON")); Chain(t, on + 1, t.Count, out var parts, out _);
            return (t[1].Is("UNIQUE") ? "CREATE UNIQUE INDEX " : "CREATE INDEX ") + Q(parts[^1].L + "_" + t[ix + 1].L) + " ON " + Tr(Clean(t.GetRange(on + 1, t.Count - on - 1), false), x);
        }
        if (t[0].Is("DROP") && w1 == "INDEX")
        {
            int i = 2; if (t[i].Is("IF")) i += 2;
            Chain(t, i, t.Count, out var parts, out _);
            string tab, idx;
            if (parts.Count >= 2) { tab = parts[^2].L; idx = parts[^1].L; } else { idx = parts[0].L; int on = t.FindIndex(z => z.Is("ON")); Chain(t, on + 1, t.Count, out var p2, out _); tab = p2[^1].L; }
            return "DROP INDEX IF EXISTS " + Q(tab + "_" + idx);
        }
        if ((t[0].Is("CREATE") || t[0].Is("ALTER")) && w1 == "VIEW")
        {
            int e = Chain(t, 2, t.Count, out var parts, out _);
            int asI = t.FindIndex(e, z => z.Is("AS"));
            string v = ChainText(parts); post.Add(Comment("VIEW " + v, parts[^1].V));
            // ALTER VIEW is a drop and a re-create here, so permissions granted on the view do not
            // carry over, where SQL Server's ALTER VIEW keeps them.
            return (t[0].Is("ALTER") ? $"DROP VIEW IF EXISTS {v}; " : "") + $"CREATE VIEW {v} AS " + Tr(t, asI + 1, t.Count, x);
        }
        return Tr(t, x);
    }
    #endregion
}
