// Stand-in for Microsoft SQL Server: runs what a session sends — batches, RPC calls (sp_executesql, stored
// procedures, sp_who), transactions — statement by statement on PostgreSQL, and the database-level commands
// (CREATE/DROP/ALTER DATABASE, logins, BACKUP/RESTORE to a file of the stand-in's own format).
using System.Globalization;
using System.IO.Compression;
using System.Text;
using System.Text.Json;
using System.Text.RegularExpressions;
using Npgsql;
using NpgsqlTypes;

namespace SqlServerStandIn;

/// <summary>Variables and return state of one batch or procedure call.</summary>
sealed class Ctx { public Dictionary<string, Val> Vars = new(StringComparer.OrdinalIgnoreCase); public int? Ret; public bool Returned; }

/// <summary>A stored procedure as CREATE PROCEDURE wrote it: its parameters and its parsed body.</summary>
sealed class ProcDef { public string Name; public List<(string Name, NpgsqlDbType T, List<Tok> Def)> Params = new(); public List<Node> Body; }

sealed partial class Session
{
    NpgsqlTransaction tx; int tranCount; long txId; bool nocount; long rowcount; TdsOut o; int depth; string kind;
    string Schema => Db.ToLowerInvariant();
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    #region Requests
    void Handle(int sid, int type, int status, byte[] data)
    {
        o = new TdsOut(); depth = 0;
        try
        {
            // A connection reset here only rolls back the open transaction (unless the transaction
            // is kept), turns NOCOUNT off and returns to the login database. SQL Server's reset
            // also drops temporary tables and restores every SET option to its default.
            if ((status & 0x18) != 0) Reset((status & 0x10) != 0);
            var r = new TdsIn(data); r.SkipAllHeaders();
            switch (type)
            {
                case 1: Batch(r.Chars((data.Length - r.P) / 2), new Ctx()); o.Done(0xFD, 0, 0, 0); break;
                case 3: Rpc(r); break;
                case 14: Tm(r); o.Done(0xFD, 0, 0, 0); break;
                default: throw new SqlErr(4002, "The incoming tabular data stream (TDS) protocol stream is incorrect.");
            }
        }
        catch (Exception e)
        {
            var err = Map(e);
            if (!attn) o.Message(true, err.Number, err.Class, err.Message, null);
            o.Done(type == 3 ? 0xFE : 0xFD, 0x02, 0, 0);
        }
        try { Send(o, sid); } catch { }
    }

    /// <summary>A pooled connection handed out again: back to the login database, no open transaction.</summary>
    void Reset(bool keepTran)
    {
        if (!keepTran && tx != null) { tx.Rollback(); tx = null; tranCount = 0; }
        nocount = false;
        if (!string.Equals(Db, LoginDb, StringComparison.OrdinalIgnoreCase)) SetDb(LoginDb);
    }

    void Batch(string sql, Ctx c) => Exec(Tsql.Parse(sql), c);

    /// <summary>RPC requests. A parameter whose value is null (not DBNull) comes with the DEFAULT flag: it is not supplied,
    /// and sp_executesql's declared parameters have no default, so SQL Server refuses the command (error 8178).</summary>
    void Rpc(TdsIn r)
    {
        while (r.More)
        {
            string name; int nl = r.U16();
            if (nl == 0xFFFF) { int id = r.U16(); name = id == 10 ? "sp_executesql" : "sp_" + id; } else name = r.Chars(nl);
            r.U16();
            var ps = new List<(string, Val)>();
            while (r.More && r.D[r.P] is not (0x80 or 0xFE or 0xFF)) { string pn = r.BVar(); bool dflt = (r.B() & 2) != 0; ps.Add((pn, r.Param())); if (dflt && name == "sp_executesql") throw new SqlErr(8178, $"The parameterized query '({ps[1].Item2.V}){ps[0].Item2.V}' expects the parameter '{pn}', which was not supplied."); }
            if (r.More) r.B();
            depth = 1;
            int ret = Call(name, ps);
            o.B(0x79); o.I32(ret); o.Done(0xFE, r.More ? 1 : 0, 0xE0, 0);
        }
    }

    /// <summary>Transaction-manager requests: how SqlTransaction and TransactionScope begin, commit and roll back.</summary>
    void Tm(TdsIn r)
    {
        switch (r.U16())
        {
            case 5: BeginTx(r.B()); break;
            case 7: { r.BVar(); int fl = r.More ? r.B() : 0; CommitTx(); if ((fl & 1) != 0) BeginTx(r.B()); break; }
            case 8:
                {
                    string nm = r.BVar(); int fl = r.More ? r.B() : 0;
                    if (nm.Length > 0 && tx != null) tx.Rollback(nm); else RollbackTx();
                    if ((fl & 1) != 0) BeginTx(r.B());
                    break;
                }
            case 9: tx?.Save(r.BVar()); break;
            // Only begin (5), commit (7), rollback (8) and save (9) requests are served. Any other
            // transaction-manager request, such as one that enlists in or promotes to a
            // distributed transaction, gets error 8501 here, whereas SQL Server takes part in
            // distributed transactions.
            default: throw new SqlErr(8501, "Distributed transactions are not supported by this server.");
        }
    }

    void BeginTx(int iso)
    {
        if (tx == null)
        {
            tx = pg.BeginTransaction(iso switch { 3 or 5 => System.Data.IsolationLevel.RepeatableRead, 4 => System.Data.IsolationLevel.Serializable, _ => System.Data.IsolationLevel.ReadCommitted });
            txId = ((long)Spid << 32) | (uint)Environment.TickCount;
            o.EnvChangeBin(8, BitConverter.GetBytes(txId), Array.Empty<byte>());
        }
        tranCount++;
    }

    void CommitTx()
    {
        if (tx == null) throw new SqlErr(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        if (--tranCount > 0) return;
        tx.Commit(); tx = null; o.EnvChangeBin(9, Array.Empty<byte>(), BitConverter.GetBytes(txId));
    }

    void RollbackTx()
    {
        if (tx == null) throw new SqlErr(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
        tx.Rollback(); tx = null; tranCount = 0; o.EnvChangeBin(10, Array.Empty<byte>(), BitConverter.GetBytes(txId));
    }
    #endregion

    #region Statements
    void Exec(List<Node> nodes, Ctx c) { foreach (var n in nodes) { if (c.Returned) return; Step(n, c); } }

    void Step(Node n, Ctx c)
    {
        if (attn) throw new OperationCanceledException();
        switch (n)
        {
            case BlockN b: Exec(b.Body, c); break;
            case IfN f: if (Cond(f.Cond, c)) Step(f.Then, c); else if (f.Else != null) Step(f.Else, c); break;
            case Stmt s: Run(s, c); break;
        }
    }

    void Run(Stmt s, Ctx c)
    {
        var t = s.T; string w0 = t[0].U, w1 = t.Count > 1 ? t[1].U : "";
        switch (w0)
        {
            case "SET":
                // Only variable assignment and NOCOUNT have an effect here. Any other SET option
                // (XACT_ABORT, the ANSI settings, TRANSACTION ISOLATION LEVEL and so on) is
                // accepted and ignored, whereas SQL Server applies it to the session.
                if (t[1].K == K.Var && t.Count > 3 && t[2].Op("=")) Assign(c, t[1].V, Scalar(t, 3, t.Count, c));
                else if (w1 == "NOCOUNT") nocount = t[2].Is("ON");
                return;
            case "DECLARE": Declare(t, c); return;
            case "RETURN": c.Ret = t.Count > 1 ? Convert.ToInt32(Scalar(t, 1, t.Count, c)) : 0; c.Returned = true; return;
            case "PRINT": o.Message(false, 0, 0, Convert.ToString(Scalar(t, 1, t.Count, c), Inv), null); return;
            case "USE": Use(t[1].V); return;
            case "BEGIN": BeginTx(0); return;
            case "COMMIT": CommitTx(); return;
            // ROLLBACK never reads a transaction or savepoint name here, so it always rolls back
            // the whole transaction. SQL Server's ROLLBACK TRANSACTION with a savepoint name rolls
            // back only to that savepoint.
            case "ROLLBACK": RollbackTx(); return;
            case "EXEC": case "EXECUTE": ExecStmt(t, c); return;
            case "BACKUP": Backup(t); return;
            case "RESTORE": Restore(t); return;
            // These statements are accepted and do nothing here. SQL Server changes permissions,
            // runs the DBCC check or writes the checkpoint.
            case "GRANT": case "DENY": case "REVOKE": case "DBCC": case "CHECKPOINT": return;
            case "TRUNCATE": Query(t, c, "TRUNCATE", " RESTART IDENTITY"); return;
            case "CREATE": case "ALTER": case "DROP":
                switch (w1 == "OR" ? t[3].U : w1)
                {
                    case "DATABASE": Database(t); return;
                    case "LOGIN": LoginStmt(t); return;
                    // CREATE, ALTER and DROP of users, roles and schemas do nothing here, whereas
                    // SQL Server creates, changes or removes them.
                    case "USER": case "ROLE": case "SCHEMA": return;
                    case "PROC": case "PROCEDURE": ProcDdl(s); return;
                    default: Ddl(s, c); return;
                }
            case "SELECT":
                if (IsAssign(t)) { SelectAssign(t, c); return; }
                break;
        }
        Query(t, c, w0);
    }

    void Query(List<Tok> t, Ctx c, string k, string suffix = "")
    {
        var ps = new List<Val>(); kind = k;
        var rs = RunSql(Translate(t, 0, t.Count, c, ps, k) + suffix, ps, out long n, t);
        if (rs != null) { o.Result(rs); Done(0xC1, rowcount = rs.Rows.Count); }
        else Done(k switch { "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 }, rowcount = n);
    }

    void Done(int cmd, long n) => o.Done(depth > 0 ? 0xFF : 0xFD, 0x01 | (nocount || cmd == 0 || n < 0 ? 0 : 0x10), cmd, Math.Max(n, 0));

    string Translate(List<Tok> t, int a, int b, Ctx c, List<Val> ps, string k)
    {
        var idx = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
        return Tsql.Tr(t, a, b, new Hooks
        {
            Kind = k, AtAt = AtAt, InsertCols = InsertCols,
            Lock = n => { if (tx != null) Pg("LOCK TABLE " + n + " IN SHARE ROW EXCLUSIVE MODE"); },
            Var = v =>
            {
                if (!idx.TryGetValue(v, out int n))
                {
                    if (!c.Vars.TryGetValue(v, out var val)) throw new SqlErr(137, $"Must declare the scalar variable \"{v}\".", 15);
                    ps.Add(val); idx[v] = n = ps.Count;
                }
                return "$" + n;
            }
        });
    }

    string AtAt(string n) => n switch
    {
        "@@TRANCOUNT" => tranCount.ToString(), "@@ROWCOUNT" => rowcount.ToString(), "@@SPID" => Spid.ToString(),
        "@@VERSION" => "('Microsoft SQL Server 2019 (stand-in on ' || version() || ')')", "@@SERVERNAME" => "'" + Environment.MachineName + "'",
        "@@ERROR" => "0", "@@DATEFIRST" => "7", "@@LANGUAGE" => "'us_english'", "@@MAX_PRECISION" => "38",
        _ => throw new SqlErr(137, $"Must declare the scalar variable \"{n}\".", 15)
    };

    /// <summary>SQL Server leaves IDENTITY columns out of an INSERT without a column list; PostgreSQL would not,
    /// so such an INSERT gets the list of the table's other columns.</summary>
    string InsertCols(string table)
    {
        string key = Schema + "|" + table;
        if (Catalog.InsertCols.TryGetValue(key, out var v)) return v;
        var cols = new List<string>(); bool ident = false;
        using (var cmd = new NpgsqlCommand("SELECT attname, attidentity <> '' FROM pg_attribute WHERE attrelid = to_regclass($1) AND attnum > 0 AND NOT attisdropped ORDER BY attnum", pg, tx))
        {
            cmd.Parameters.Add(new NpgsqlParameter { Value = table, NpgsqlDbType = NpgsqlDbType.Text });
            using var r = cmd.ExecuteReader();
            while (r.Read()) { if (r.GetBoolean(1)) ident = true; else cols.Add(Tsql.Q(r.GetString(0))); }
        }
        return Catalog.InsertCols[key] = ident ? "(" + string.Join(", ", cols) + ")" : null;
    }

    static bool IsAssign(List<Tok> t)
    {
        int i = 1; if (t.Count > i && t[i].Is("DISTINCT")) i++;
        if (t.Count > i && t[i].Is("TOP")) i += t[i + 1].Op("(") ? Tsql.Close(t, i + 1, t.Count) - i + 1 : 2;
        return t.Count > i + 1 && t[i].K == K.Var && !t[i].V.StartsWith("@@") && t[i + 1].Op("=");
    }

    /// <summary>SELECT @a = x, @b = y FROM …: the variables take the values of the last row.</summary>
    void SelectAssign(List<Tok> t, Ctx c)
    {
        var nt = new List<Tok>(); var vars = new List<string>(); int d = 0;
        for (int i = 0; i < t.Count; i++)
        {
            if (t[i].Op("(")) d++; else if (t[i].Op(")")) d--;
            if (d == 0 && t[i].K == K.Var && i + 1 < t.Count && t[i + 1].Op("=") && (nt[^1].Op(",") || nt[^1].Is("SELECT") || nt[^1].Op(")") || nt[^1].K == K.Num) && !nt.Any(z => z.Is("FROM")))
            { vars.Add(t[i].V); i++; continue; }
            nt.Add(t[i]);
        }
        var ps = new List<Val>(); kind = "SELECT";
        var rs = RunSql(Translate(nt, 0, nt.Count, c, ps, "SELECT"), ps, out _, nt);
        if (rs.Rows.Count > 0) for (int i = 0; i < vars.Count; i++) Assign(c, vars[i], rs.Rows[^1][i]);
        rowcount = rs.Rows.Count;
    }

    void Declare(List<Tok> t, Ctx c)
    {
        foreach (var (a, b) in Tsql.Split(t, 1, t.Count))
        {
            int j = a + 1; if (t[j].Is("AS")) j++;
            // DECLARE of a table variable or a cursor is refused with error 50000, whereas SQL
            // Server supports both.
            if (t[j].Is("TABLE") || t[j].Is("CURSOR")) throw new SqlErr(50000, "Table variables and cursors are not supported by this server.");
            var v = c.Vars[t[a].V] = new Val(null, DbType(Tsql.Type(t, ref j, false, out _)));
            if (j < b && t[j].Op("=")) v.V = Conv(Scalar(t, j + 1, b, c), v.T);
        }
    }

    void Assign(Ctx c, string name, object v)
    {
        if (!c.Vars.TryGetValue(name, out var x)) throw new SqlErr(137, $"Must declare the scalar variable \"{name}\".", 15);
        x.V = Conv(v, x.T);
    }

    object Scalar(List<Tok> t, int a, int b, Ctx c)
    {
        var ps = new List<Val>();
        var rs = RunSql("SELECT " + Translate(t, a, b, c, ps, "SELECT"), ps, out _, null);
        return rs.Rows.Count > 0 ? rs.Rows[0][0] : null;
    }

    bool Cond(List<Tok> t, Ctx c)
    {
        var ps = new List<Val>();
        var rs = RunSql("SELECT CASE WHEN " + Translate(t, 0, t.Count, c, ps, "SELECT") + " THEN 1 ELSE 0 END", ps, out _, null);
        return Convert.ToInt32(rs.Rows[0][0]) == 1;
    }

    /// <summary>EXEC proc [@p =] value, … ; EXEC (@sql) runs a text as a batch.</summary>
    void ExecStmt(List<Tok> t, Ctx c)
    {
        int i = 1; string retVar = null;
        if (t[i].K == K.Var && t.Count > i + 1 && t[i + 1].Op("=")) { retVar = t[i].V; i += 2; }
        if (t[i].Op("(")) { Batch(Convert.ToString(Scalar(t, i + 1, Tsql.Close(t, i, t.Count), c), Inv), new Ctx()); return; }
        int e = Tsql.Chain(t, i, t.Count, out var parts, out _);
        var args = new List<(string, Val)>();
        foreach (var (a, b0) in Tsql.Split(t, e + 1, t.Count))
        {
            int k = a, b = b0; string pn = "";
            if (t[k].K == K.Var && k + 1 < b && t[k + 1].Op("=")) { pn = t[k].V; k += 2; }
            // The OUTPUT marker is dropped and the argument is passed as a copy, so the
            // procedure's changes never reach the caller's variable. RPC replies carry only the
            // return status, so no output parameter values come back either. SQL Server returns
            // both.
            if (t[b - 1].Is("OUTPUT") || t[b - 1].Is("OUT")) b--;
            if (t[k].Is("DEFAULT")) continue;
            if (b - k == 1 && t[k].K == K.Var && !t[k].V.StartsWith("@@") && c.Vars.TryGetValue(t[k].V, out var vv)) { args.Add((pn, new Val(vv.V, vv.T))); continue; }
            object v = Scalar(t, k, b, c); args.Add((pn, new Val(v, TypeOf(v))));
        }
        int d = depth; depth = 1;
        int ret = Call(parts[^1].V, args);
        depth = d;
        if (retVar != null) Assign(c, retVar, ret);
    }

    /// <summary>A procedure call (RPC or EXEC): sp_executesql, sp_who, sp_databases, or a procedure of the
    /// current database with its parameters bound by name (with or without '@') or by position.</summary>
    int Call(string name, List<(string n, Val v)> args)
    {
        string ln = name.Split('.')[^1].Trim('[', ']').ToLowerInvariant();
        switch (ln)
        {
            case "sp_executesql":
                {
                    var c = new Ctx();
                    // The parameter definition text (the second argument) is never read, so each
                    // parameter keeps the type it arrived with. SQL Server converts each value to
                    // the type declared in that definition.
                    for (int i = 2; i < args.Count; i++) c.Vars[args[i].n.StartsWith("@") ? args[i].n : "@" + args[i].n] = args[i].v;
                    Batch(Convert.ToString(args[0].v.V, Inv), c); return 0;
                }
            case "sp_who":
                // blk is always 0 and cmd is only SELECT or AWAITING COMMAND. SQL Server reports
                // the blocking session and the actual command.
                Out("SELECT spid::smallint AS spid, 0::smallint AS ecid, CASE WHEN spid = $1 THEN 'runnable' ELSE 'sleeping' END AS status, loginame, hostname, '  0' AS blk, dbname, CASE WHEN spid = $1 THEN 'SELECT' ELSE 'AWAITING COMMAND' END AS cmd, 0 AS request_id FROM mssql.sessions ORDER BY spid", new Val(Spid, NpgsqlDbType.Integer));
                return 0;
            case "sp_databases":
                // DATABASE_SIZE is always 0 and REMARKS is NULL. SQL Server reports each
                // database's size in kilobytes.
                Out("SELECT name::text AS \"DATABASE_NAME\", 0 AS \"DATABASE_SIZE\", NULL::text AS \"REMARKS\" FROM mssql.databases ORDER BY name");
                return 0;
        }
        var p = Proc(ln) ?? throw new SqlErr(2812, $"Could not find stored procedure '{name}'.");
        var pc = new Ctx(); int pos = 0;
        foreach (var (pn, ty, def) in p.Params)
        {
            int ai = args.FindIndex(a => string.Equals(a.n.TrimStart('@'), pn.TrimStart('@'), StringComparison.OrdinalIgnoreCase));
            if (ai < 0 && pos < args.Count && args[pos].n.Length == 0) ai = pos;
            pos++;
            if (ai >= 0) pc.Vars[pn] = new Val(Conv(args[ai].v.V, ty), ty);
            else if (def != null) pc.Vars[pn] = new Val(Conv(Scalar(def, 0, def.Count, pc), ty), ty);
            else throw new SqlErr(201, $"Procedure or function '{p.Name}' expects parameter '{pn}', which was not supplied.");
        }
        bool nc = nocount;
        try { Exec(p.Body, pc); } finally { nocount = nc; }
        return pc.Ret ?? 0;
    }

    ProcDef Proc(string ln)
    {
        string key = Schema + "|" + ln;
        if (Catalog.Procs.TryGetValue(key, out var p)) return p;
        using var cmd = new NpgsqlCommand("SELECT src FROM mssql.procs WHERE db = $1 AND name = $2", pg, tx);
        cmd.Parameters.Add(new NpgsqlParameter { Value = Schema }); cmd.Parameters.Add(new NpgsqlParameter { Value = ln, NpgsqlDbType = NpgsqlDbType.Unknown });
        var src = cmd.ExecuteScalar() as string;
        return src == null ? null : Catalog.Procs[key] = ParseProc(src);
    }

    static ProcDef ParseProc(string src)
    {
        var t = Tsql.Lex(src); int i = 1;
        if (t[i].Is("OR")) i += 2;
        i = Tsql.Chain(t, i + 1, t.Count, out var parts, out _) + 1;
        var p = new ProcDef { Name = parts[^1].V };
        int asI = i, d = 0;
        for (; asI < t.Count; asI++) { if (t[asI].Op("(")) d++; else if (t[asI].Op(")")) d--; else if (d == 0 && t[asI].Is("AS") && t[asI - 1].K != K.Var) break; }
        int end = asI; int w = t.FindIndex(i, z => z.Is("WITH")); if (w >= 0 && w < end) end = w;
        if (i < end && t[i].Op("(") && t[end - 1].Op(")")) { i++; end--; }
        foreach (var (a, b) in Tsql.Split(t, i, end))
        {
            int j = a + 1; if (t[j].Is("AS")) j++;
            var ty = DbType(Tsql.Type(t, ref j, false, out _));
            p.Params.Add((t[a].V, ty, j < b && t[j].Op("=") ? t.GetRange(j + 1, b - j - 1).Where(z => !(z.Is("OUTPUT") || z.Is("OUT") || z.Is("READONLY"))).ToList() : null));
        }
        p.Body = Tsql.Parse(src[t[asI + 1].Pos..]);
        return p;
    }
    #endregion

    #region Definitions and database commands
    void Ddl(Stmt s, Ctx c)
    {
        var post = new List<string>(); kind = "DDL";
        string sql = Tsql.Ddl(s.T, new Hooks { Kind = "DDL", AtAt = AtAt, Var = v => throw new SqlErr(137, $"Must declare the scalar variable \"{v}\".", 15) }, post);
        if (sql != null) RunSql(sql, new List<Val>(), out _, null);
        if (s.T[1].Is("VIEW") && !s.T[0].Is("DROP"))
        {
            Tsql.Chain(s.T, 2, s.T.Count, out var parts, out _); string v = Tsql.ChainText(parts);
            var ids = SelectIds(s.T); var cols = new List<string>();
            using (var cmd = new NpgsqlCommand("SELECT attname FROM pg_attribute WHERE attrelid = to_regclass($1) AND attnum > 0", pg, tx))
            { cmd.Parameters.Add(new NpgsqlParameter { Value = v, NpgsqlDbType = NpgsqlDbType.Text }); using var r = cmd.ExecuteReader(); while (r.Read()) cols.Add(r.GetString(0)); }
            foreach (var col in cols) if (ids.TryGetValue(col, out var sp)) post.Add(Tsql.Comment("COLUMN " + v + "." + Tsql.Q(col), sp));
        }
        foreach (var q in post) Pg(q);
        Journal(s.Text); Catalog.InsertCols.Clear(); Catalog.Cols.Clear();
        Done(0, 0);
    }

    void Journal(string tsql)
    {
        using var cmd = new NpgsqlCommand("INSERT INTO mssql.ddl(db, tsql) VALUES ($1, $2)", pg, tx);
        cmd.Parameters.Add(new NpgsqlParameter { Value = Schema }); cmd.Parameters.Add(new NpgsqlParameter { Value = tsql }); cmd.ExecuteNonQuery();
    }

    void ProcDdl(Stmt s)
    {
        var t = s.T;
        if (t[0].Is("DROP"))
        {
            int i = 2; bool ifx = t[i].Is("IF"); if (ifx) i += 2;
            foreach (var (a, _) in Tsql.Split(t, i, t.Count))
            {
                Tsql.Chain(t, a, t.Count, out var parts, out _);
                if (Pg("DELETE FROM mssql.procs WHERE db = $1 AND name = $2", Schema, parts[^1].V) == 0 && !ifx)
                    throw new SqlErr(3701, $"Cannot drop the procedure '{parts[^1].V}', because it does not exist or you do not have permission.", 11);
            }
        }
        else
        {
            var p = ParseProc(s.Text);
            bool replace = !t[0].Is("CREATE") || t[1].Is("OR");
            if (Pg("INSERT INTO mssql.procs(db, name, src) VALUES ($1, $2, $3) ON CONFLICT (db, name) DO " + (replace ? "UPDATE SET src = excluded.src" : "NOTHING"), Schema, p.Name, s.Text) == 0)
                throw new SqlErr(2714, $"There is already an object named '{p.Name}' in the database.");
        }
        Catalog.Procs.Clear(); Journal(s.Text); Done(0, 0);
    }

    int Pg(string sql, params object[] ps)
    {
        using var cmd = new NpgsqlCommand(sql, pg, tx);
        foreach (var p in ps) cmd.Parameters.Add(p is string ? new NpgsqlParameter { Value = p, NpgsqlDbType = NpgsqlDbType.Unknown } : new NpgsqlParameter { Value = p ?? DBNull.Value });
        return cmd.ExecuteNonQuery();
    }

    string DbName(string name)
    {
        using var cmd = new NpgsqlCommand("SELECT name::text FROM mssql.databases WHERE name = $1", pg, tx);
        cmd.Parameters.Add(new NpgsqlParameter { Value = name, NpgsqlDbType = NpgsqlDbType.Unknown });
        return cmd.ExecuteScalar() as string;
    }

    IEnumerable<Session> Others(string db) => Session.All.Values.Where(x => x != this && string.Equals(x.Db, db, StringComparison.OrdinalIgnoreCase));

    void SingleUserCheck(string db)
    {
        using var cmd = new NpgsqlCommand("SELECT single_user FROM mssql.databases WHERE name = $1", pg, tx);
        cmd.Parameters.Add(new NpgsqlParameter { Value = db, NpgsqlDbType = NpgsqlDbType.Unknown });
        if (cmd.ExecuteScalar() is true && Others(db).Any()) throw new SqlErr(924, $"Database '{db}' is already open and can only have one user at a time.", 14);
    }

    void SetDb(string db)
    {
        Db = db; using (var cmd = new NpgsqlCommand($"SET search_path = {Tsql.Q(Schema)}, public", pg)) cmd.ExecuteNonQuery();
        if (Login != null) Catalog.Exec("UPDATE mssql.sessions SET dbname = $1 WHERE spid = $2", db, Spid);
    }

    void Use(string name)
    {
        string db = DbName(name) ?? throw new SqlErr(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
        SingleUserCheck(db);
        string old = Db; SetDb(db);
        o.EnvChange(1, Db, old); o.Message(false, 5701, 0, $"Changed database context to '{Db}'.", null);
    }

    /// <summary>CREATE / DROP / ALTER DATABASE: each database is a PostgreSQL schema named in lower case.</summary>
    void Database(List<Tok> t)
    {
        string verb = t[0].U; int i = 2; bool ifx = false;
        if (verb == "DROP" && t[i].Is("IF")) { ifx = true; i += 2; }
        string name = t[i].V;
        if (verb == "CREATE")
        {
            if (name.ToLowerInvariant() is "public" or "sys" or "mssql" or "information_schema" || name.StartsWith("pg_", StringComparison.OrdinalIgnoreCase))
                throw new SqlErr(15006, $"'{name}' is not a valid name because it contains invalid characters.");
            if (DbName(name) != null) throw new SqlErr(1801, $"Database '{name}' already exists. Choose a different database name.");
            Pg($"CREATE SCHEMA {Tsql.Q(name.ToLowerInvariant())}"); Pg("INSERT INTO mssql.databases(name) VALUES ($1)", name);
        }
        else if (verb == "DROP")
        {
            foreach (var (a, _) in Tsql.Split(t, i, t.Count))
            {
                string db = DbName(t[a].V);
                if (db == null) { if (ifx) continue; throw new SqlErr(3701, $"Cannot drop the database '{t[a].V}', because it does not exist or you do not have permission.", 11); }
                if (string.Equals(db, Db, StringComparison.OrdinalIgnoreCase) || Others(db).Any()) throw new SqlErr(3702, $"Cannot drop database \"{db}\" because it is currently in use.");
                DropSchema(db);
            }
        }
        else
        {
            // Only SINGLE_USER and MULTI_USER take effect; every other ALTER DATABASE option is
            // accepted and ignored.
            string db = DbName(name) ?? throw new SqlErr(5011, $"User does not have permission to alter database '{name}', the database does not exist, or the database is not in a state that allows access checks.");
            if (t.Any(z => z.Is("SINGLE_USER")))
            {
                // Every other session in the database is killed at once, whatever termination
                // clause the statement has. SQL Server, without a termination clause, waits for
                // those sessions to leave.
                foreach (var s in Others(db).ToList()) s.Kill();
                SpinWait.SpinUntil(() => !Others(db).Any(), 5000);
                Pg("UPDATE mssql.databases SET single_user = true WHERE name = $1", db);
            }
            else if (t.Any(z => z.Is("MULTI_USER"))) Pg("UPDATE mssql.databases SET single_user = false WHERE name = $1", db);
        }
        Done(0, 0);
    }

    void DropSchema(string db)
    {
        string s = db.ToLowerInvariant();
        Pg($"DROP SCHEMA IF EXISTS {Tsql.Q(s)} CASCADE"); Pg("DELETE FROM mssql.databases WHERE name = $1", db);
        Pg("DELETE FROM mssql.procs WHERE db = $1", s); Pg("DELETE FROM mssql.ddl WHERE db = $1", s);
        Catalog.Procs.Clear(); Catalog.InsertCols.Clear(); Catalog.Cols.Clear();
    }

    /// <summary>CREATE / ALTER / DROP LOGIN: the stand-in's own login table, used by LOGIN7.</summary>
    void LoginStmt(List<Tok> t)
    {
        string name = t[2].V; string pw = null;
        // An ALTER LOGIN with no PASSWORD counts as success and changes nothing, so ENABLE,
        // DISABLE and DEFAULT_DATABASE are ignored. A CREATE LOGIN with no password stores an
        // empty one, whereas SQL Server needs PASSWORD or a FROM clause.
        for (int i = 3; i + 2 < t.Count; i++) if (t[i].Is("PASSWORD") && t[i + 1].Op("=")) { pw = t[i + 2].V; break; }
        int n = t[0].U switch
        {
            "CREATE" => Pg("INSERT INTO mssql.logins VALUES ($1, $2) ON CONFLICT DO NOTHING", name, pw ?? ""),
            "DROP" => Pg("DELETE FROM mssql.logins WHERE name = $1", name),
            _ => pw == null ? 1 : Pg("UPDATE mssql.logins SET password = $2 WHERE name = $1", name, pw)
        };
        if (n == 0) throw new SqlErr(t[0].Is("CREATE") ? 15025 : 15151, t[0].Is("CREATE") ? $"The server principal '{name}' already exists." : $"Cannot alter the login '{name}', because it does not exist or you do not have permission.");
        Done(0, 0);
    }

    static string Opt(List<Tok> t, string key)
    {
        for (int i = 0; i + 2 < t.Count; i++) if (t[i].Is(key) && t[i + 1].Op("=")) return t[i + 2].V;
        return null;
    }

    static string FilePath(string f) => f.Contains('\\') && !f.Contains('/') ? f.Replace('\\', '/') : f;

    /// <summary>BACKUP DATABASE … TO DISK: a gzip'd text file — a header line, the database's definitions in the
    /// order they were made (T-SQL, replayed by RESTORE), and each table's rows in PostgreSQL's COPY text form.</summary>
    void Backup(List<Tok> t)
    {
        // Only whole-database backups are made; BACKUP LOG and file backups are refused, whereas
        // SQL Server supports them.
        if (!t[1].Is("DATABASE")) throw new SqlErr(50000, "Only BACKUP DATABASE is supported by this server.");
        string db = DbName(t[2].V) ?? throw new SqlErr(911, $"Database '{t[2].V}' does not exist. Make sure that the name is entered correctly.");
        string s = db.ToLowerInvariant(), file = FilePath(Opt(t, "DISK")); var start = DateTime.Now;
        var body = new StringBuilder();
        using (var cmd = new NpgsqlCommand("SELECT tsql FROM mssql.ddl WHERE db = $1 ORDER BY seq", pg, tx))
        {
            cmd.Parameters.Add(new NpgsqlParameter { Value = s });
            using var r = cmd.ExecuteReader();
            while (r.Read()) body.Append("D ").Append(Convert.ToBase64String(Encoding.UTF8.GetBytes(r.GetString(0)))).Append('\n');
        }
        var tables = new List<string>();
        using (var cmd = new NpgsqlCommand("SELECT relname FROM pg_class WHERE relnamespace = to_regnamespace($1) AND relkind = 'r' ORDER BY oid", pg, tx))
        {
            cmd.Parameters.Add(new NpgsqlParameter { Value = Tsql.Q(s) });
            using var r = cmd.ExecuteReader(); while (r.Read()) tables.Add(r.GetString(0));
        }
        foreach (var tn in tables)
        {
            body.Append("T ").Append(tn).Append('\n');
            using (var rd = pg.BeginTextExport($"COPY {Tsql.Q(s)}.{Tsql.Q(tn)} TO STDOUT")) body.Append(rd.ReadToEnd());
            body.Append("\\.\n");
        }
        DateTime created;
        using (var cmd = new NpgsqlCommand("SELECT created FROM mssql.databases WHERE name = $1", pg, tx))
        { cmd.Parameters.Add(new NpgsqlParameter { Value = db, NpgsqlDbType = NpgsqlDbType.Unknown }); created = (DateTime)cmd.ExecuteScalar(); }
        var head = new Dictionary<string, object>
        {
            ["DatabaseName"] = db, ["BackupName"] = Opt(t, "NAME") ?? "", ["BackupDescription"] = Opt(t, "DESCRIPTION") ?? "", ["UserName"] = Login,
            ["ServerName"] = Environment.MachineName, ["MachineName"] = Environment.MachineName, ["DatabaseCreationDate"] = created,
            ["BackupStartDate"] = start, ["BackupFinishDate"] = DateTime.Now, ["BackupSize"] = body.Length
        };
        // File.Create always overwrites the file, while SQL Server's default (NOINIT) appends a
        // backup set to the media. The file uses this server's own gzip text format, which SQL
        // Server cannot restore; SQL Server .bak files are likewise rejected here with error 3241.
        using (var fs = File.Create(file)) using (var gz = new GZipStream(fs, CompressionLevel.Fastest)) using (var w = new StreamWriter(gz, new UTF8Encoding(false)))
            w.Write("OBBERENSQLBAK 1\nH " + JsonSerializer.Serialize(head) + "\n" + body);
        o.Message(false, 3014, 0, $"BACKUP DATABASE successfully processed {tables.Count} tables.", null);
        Done(0, 0);
    }

    static (Dictionary<string, JsonElement> head, List<string> ddl, List<(string table, string rows)> data) ReadBackup(string file)
    {
        string text;
        try { using var fs = File.OpenRead(FilePath(file)); using var gz = new GZipStream(fs, CompressionMode.Decompress); text = new StreamReader(gz, Encoding.UTF8).ReadToEnd(); }
        catch (Exception e) { throw new SqlErr(3201, $"Cannot open backup device '{file}'. {e.Message}"); }
        var lines = text.Split('\n');
        if (lines[0] != "OBBERENSQLBAK 1") throw new SqlErr(3241, $"The media family on device '{file}' is incorrectly formed. SQL Server cannot process this media family.");
        var head = JsonSerializer.Deserialize<Dictionary<string, JsonElement>>(lines[1][2..]);
        var ddl = new List<string>(); var data = new List<(string, string)>();
        for (int i = 2; i < lines.Length; i++)
        {
            if (lines[i].StartsWith("D ")) ddl.Add(Encoding.UTF8.GetString(Convert.FromBase64String(lines[i][2..])));
            else if (lines[i].StartsWith("T "))
            {
                var sb = new StringBuilder(); string tn = lines[i][2..];
                for (i++; lines[i] != "\\."; i++) sb.Append(lines[i]).Append('\n');
                data.Add((tn, sb.ToString()));
            }
        }
        return (head, ddl, data);
    }

    /// <summary>RESTORE DATABASE (a new or existing name; WITH MOVE/REPLACE need nothing here), RESTORE HEADERONLY
    /// and FILELISTONLY from a file that BACKUP wrote.</summary>
    void Restore(List<Tok> t)
    {
        var (head, ddl, data) = ReadBackup(Opt(t, "DISK"));
        string H(string k) => head[k].ValueKind == JsonValueKind.String ? head[k].GetString() : head[k].ToString();
        DateTime D(string k) => head[k].GetDateTime();
        switch (t[1].U)
        {
            case "HEADERONLY":
                // HEADERONLY returns a subset of SQL Server's columns. Every LSN is 0, and the
                // version, code page and collation columns are fixed values rather than ones read
                // from the backup.
                Out("SELECT $1::text AS \"BackupName\", $2::text AS \"BackupDescription\", 1::smallint AS \"BackupType\", NULL::timestamp AS \"ExpirationDate\", 0::smallint AS \"Compressed\", 1::smallint AS \"Position\", 2::smallint AS \"DeviceType\", $3::text AS \"UserName\", $4::text AS \"ServerName\", $5::text AS \"DatabaseName\", 904 AS \"DatabaseVersion\", $6::timestamp AS \"DatabaseCreationDate\", $7::bigint AS \"BackupSize\", 0::numeric(25,0) AS \"FirstLSN\", 0::numeric(25,0) AS \"LastLSN\", 0::numeric(25,0) AS \"CheckpointLSN\", 0::numeric(25,0) AS \"DatabaseBackupLSN\", $8::timestamp AS \"BackupStartDate\", $9::timestamp AS \"BackupFinishDate\", 52::smallint AS \"SortOrder\", 0::smallint AS \"CodePage\", 1033 AS \"UnicodeLocaleId\", 196609 AS \"UnicodeComparisonStyle\", 150::smallint AS \"CompatibilityLevel\", 4608 AS \"SoftwareVendorId\", 15 AS \"SoftwareVersionMajor\", 0 AS \"SoftwareVersionMinor\", 2000 AS \"SoftwareVersionBuild\", $10::text AS \"MachineName\"",
                    new Val(H("BackupName"), NpgsqlDbType.Text), new Val(H("BackupDescription"), NpgsqlDbType.Text), new Val(H("UserName"), NpgsqlDbType.Text), new Val(H("ServerName"), NpgsqlDbType.Text),
                    new Val(H("DatabaseName"), NpgsqlDbType.Text), new Val(D("DatabaseCreationDate"), NpgsqlDbType.Timestamp), new Val(head["BackupSize"].GetInt64(), NpgsqlDbType.Bigint),
                    new Val(D("BackupStartDate"), NpgsqlDbType.Timestamp), new Val(D("BackupFinishDate"), NpgsqlDbType.Timestamp), new Val(H("MachineName"), NpgsqlDbType.Text));
                return;
            case "FILELISTONLY":
                // FILELISTONLY makes up one data file and one log file from the database name,
                // each with size 0. SQL Server lists the files recorded in the backup.
                Out("SELECT * FROM (VALUES ($1::text, $1 || '.mdf', 'D', 'PRIMARY', 0::bigint, 0::bigint, 1::bigint), ($1 || '_log', $1 || '_log.ldf', 'L', NULL, 0, 0, 2)) AS f(\"LogicalName\", \"PhysicalName\", \"Type\", \"FileGroupName\", \"Size\", \"MaxSize\", \"FileId\")",
                    new Val(H("DatabaseName"), NpgsqlDbType.Text));
                return;
            case "DATABASE": break;
            // VERIFYONLY, LABELONLY and RESTORE LOG are refused here, whereas SQL Server supports
            // them.
            default: throw new SqlErr(50000, "This RESTORE form is not supported by this server.");
        }
        if (tx != null) throw new SqlErr(3021, "Cannot perform a backup or restore operation within a transaction.");
        string name = t[2].V, old = DbName(name), prev = Db;
        if (old != null && string.Equals(old, Db, StringComparison.OrdinalIgnoreCase)) throw new SqlErr(3102, $"RESTORE cannot process database '{old}' because it is in use by this session. It is recommended that the master database be used when performing this operation.");
        if (old != null && Others(old).Any()) throw new SqlErr(3101, "Exclusive access could not be obtained because the database is in use.");
        var keep = o; o = new TdsOut(); int d = depth;
        tx = pg.BeginTransaction();
        try
        {
            if (old != null) DropSchema(old);
            string s = name.ToLowerInvariant();
            Pg($"CREATE SCHEMA {Tsql.Q(s)}"); Pg("INSERT INTO mssql.databases(name, created) VALUES ($1, $2)", name, D("DatabaseCreationDate"));
            Db = name; Pg($"SET LOCAL search_path = {Tsql.Q(s)}, public");
            foreach (var q in ddl) Batch(q, new Ctx());
            Pg("SET LOCAL session_replication_role = replica");
            foreach (var (tn, rows) in data)
            {
                using (var w = pg.BeginTextImport($"COPY {Tsql.Q(s)}.{Tsql.Q(tn)} FROM STDIN")) w.Write(rows);
                var idc = new List<string>();
                using (var cmd = new NpgsqlCommand("SELECT attname FROM pg_attribute WHERE attrelid = to_regclass($1) AND attidentity <> ''", pg, tx))
                {
                    cmd.Parameters.Add(new NpgsqlParameter { Value = Tsql.Q(s) + "." + Tsql.Q(tn) });
                    using var r = cmd.ExecuteReader(); while (r.Read()) idc.Add(r.GetString(0));
                }
                foreach (var col in idc)
                    Pg($"SELECT setval(pg_get_serial_sequence($1, $2), coalesce(max({Tsql.Q(col)}), 0) + 1, false) FROM {Tsql.Q(s)}.{Tsql.Q(tn)}", Tsql.Q(s) + "." + Tsql.Q(tn), col);
            }
            tx.Commit();
        }
        catch { tx.Rollback(); throw; }
        finally { tx = null; o = keep; depth = d; SetDb(prev); }
        o.Message(false, 3014, 0, $"RESTORE DATABASE successfully processed {data.Count} tables.", null);
        Done(0, 0);
    }
    #endregion

    #region PostgreSQL
    void Out(string sql, params Val[] ps)
    {
        var rs = RunSql(sql, ps.ToList(), out _, null);
        o.Result(rs); Done(0xC1, rs.Rows.Count);
    }

    /// <summary>Runs one PostgreSQL statement. In a transaction it runs under a savepoint, so that a failed
    /// statement leaves the transaction usable, as SQL Server does. String parameters go untyped so PostgreSQL
    /// reads them as the context needs (as SQL Server converts strings); when that leaves a type open, or an
    /// operator is missing, the statement is tried again with other typings.</summary>
    ResultSet RunSql(string sql, List<Val> ps, out long n, List<Tok> src)
    {
        for (int mode = 0; ; )
        {
            bool sp = tx != null;
            if (sp) tx.Save("s");
            try
            {
                using var cmd = new NpgsqlCommand(sql, pg, tx);
                foreach (var v in ps) cmd.Parameters.Add(Param(v, mode));
                running = cmd;
                if (attn) throw new OperationCanceledException();
                ResultSet rs = null;
                using (var r = cmd.ExecuteReader())
                {
                    do { if (r.FieldCount > 0) rs = ReadRs(r); } while (r.NextResult());
                    n = r.RecordsAffected;
                }
                if (rs != null) Name(rs, src);
                if (sp) tx.Release("s");
                return rs;
            }
            catch (PostgresException e)
            {
                if (sp) { tx.Rollback("s"); tx.Release("s"); }
                if (ps.Count > 0 && mode < 2 && e.SqlState is "42P18" or "42883" or "42804" or "42725") { mode = mode == 0 && e.SqlState != "42P18" ? 1 : 2; continue; }
                throw;
            }
            finally { running = null; }
        }
    }

    static NpgsqlParameter Param(Val v, int mode)
    {
        var t = v.T; object val = v.V;
        if (mode == 1 && t != NpgsqlDbType.Bytea) t = NpgsqlDbType.Unknown;
        if (mode == 2 && t == NpgsqlDbType.Unknown) t = NpgsqlDbType.Text;
        if (t is NpgsqlDbType.Unknown or NpgsqlDbType.Text && val != null) val = Text(val);
        return new NpgsqlParameter { NpgsqlDbType = t, Value = val ?? DBNull.Value };
    }

    static readonly HashSet<string> Keywords = new() { "select", "from", "where", "and", "or", "not", "null", "as", "on", "in", "is", "case", "when", "then", "else", "end", "distinct", "top", "order", "by", "group", "having", "join", "inner", "left", "right", "outer", "full", "cross", "union", "all", "asc", "desc", "between", "like", "exists", "set", "update", "insert", "into", "values", "delete", "with", "percent", "dbo" };
    static readonly HashSet<string> Generated = new() { "coalesce", "tsql_isnull", "tsql_sum", "count", "sum", "max", "min", "avg", "case", "extract", "datepart", "dateadd", "getdate", "gen_random_uuid", "to_char", "to_timestamp", "len", "exists", "int4", "int8", "int2", "numeric", "text", "bool", "timestamp", "citext", "varchar", "substr", "upper", "lower", "ltrim", "rtrim", "left", "right", "replace", "round", "abs", "object_id", "type_name", "db_name", "float8", "float4", "uuid", "bytea", "date", "time", "timestamptz", "tinyint", "smallint", "integer", "bigint", "boolean", "real", "timezone", "version", "floor", "ceiling", "power", "sqrt" };

    /// <summary>Buffers PostgreSQL's rows and picks SQL Server column types; Name then gives the columns their
    /// spelling, as PostgreSQL gives them folded to lower case.</summary>
    static ResultSet ReadRs(NpgsqlDataReader r)
    {
        var rs = new ResultSet(); int n = r.FieldCount; var scales = new int[n];
        foreach (var c in r.GetColumnSchema()) rs.Src.Add((c.TableOID, c.ColumnAttributeNumber ?? 0));
        for (int i = 0; i < n; i++)
        {
            var ft = r.GetFieldType(i);
            rs.Types.Add(ft == typeof(int) ? SqlT.Int : ft == typeof(long) ? SqlT.BigInt : ft == typeof(short) ? SqlT.SmallInt : ft == typeof(bool) ? SqlT.Bit
                : ft == typeof(decimal) ? SqlT.Decimal : ft == typeof(double) ? SqlT.Float : ft == typeof(float) ? SqlT.Real : ft == typeof(DateTime) || ft == typeof(DateOnly) ? SqlT.DateTime
                : ft == typeof(Guid) ? SqlT.Guid : ft == typeof(byte[]) ? SqlT.VarBinary : SqlT.NVarChar);
            var m = Regex.Match(r.GetDataTypeName(i), @"numeric\(\d+,(\d+)\)"); if (m.Success) scales[i] = int.Parse(m.Groups[1].Value);
            rs.Names.Add(r.GetName(i));
        }
        while (r.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++)
            {
                if (r.IsDBNull(i)) continue;
                object v = r.GetValue(i);
                row[i] = v switch { DateOnly d => d.ToDateTime(TimeOnly.MinValue), _ when rs.Types[i] == SqlT.NVarChar && v is not string => Convert.ToString(v, Inv), _ => v };
            }
            rs.Rows.Add(row);
        }
        rs.Measure(scales);
        return rs;
    }

    /// <summary>A column takes the spelling that the statement's select list wrote, else (a table's column, as
    /// SELECT * gives it) the spelling of the table's definition; unnamed expressions have no name, as in SQL Server.
    /// tinyint columns (a domain in PostgreSQL) are sent as tinyint.</summary>
    void Name(ResultSet rs, List<Tok> src)
    {
        var ids = SelectIds(src);
        for (int i = 0; i < rs.Names.Count; i++)
        {
            string pn = rs.Names[i]; var (oid, att) = rs.Src[i];
            (string name, bool tiny) col = default;
            if (oid != 0) col = ColInfo(oid).GetValueOrDefault(att);
            if (col.tiny && rs.Types[i] == SqlT.SmallInt) rs.Types[i] = SqlT.TinyInt;
            rs.Names[i] = pn == "?column?" ? "" : pn != pn.ToLowerInvariant() ? pn : ids.TryGetValue(pn, out var sp) ? sp
                : col.name != null && col.name.ToLowerInvariant() == pn ? col.name : Generated.Contains(pn) ? "" : pn;
        }
    }

    Dictionary<int, (string, bool)> ColInfo(uint oid)
    {
        if (Catalog.Cols.TryGetValue(oid, out var d)) return d;
        d = new Dictionary<int, (string, bool)>();
        using var cmd = new NpgsqlCommand("SELECT attnum, coalesce(col_description(attrelid, attnum), attname), atttypid = 'public.tinyint'::regtype FROM pg_attribute WHERE attrelid = $1 AND attnum > 0", pg, tx);
        cmd.Parameters.Add(new NpgsqlParameter { Value = oid, NpgsqlDbType = NpgsqlDbType.Oid });
        using (var r = cmd.ExecuteReader()) while (r.Read()) d[r.GetInt16(0)] = (r.GetString(1), r.GetBoolean(2));
        return Catalog.Cols[oid] = d;
    }

    /// <summary>Names as a statement's (first) select list spells them: columns, [names] and aliases.</summary>
    static Dictionary<string, string> SelectIds(List<Tok> t)
    {
        var ids = new Dictionary<string, string>();
        if (t == null) return ids;
        int i = t.FindIndex(z => z.Is("SELECT")), d = 0;
        for (i++; i > 0 && i < t.Count; i++)
        {
            var k = t[i];
            if (k.Op("(")) d++; else if (k.Op(")")) d--;
            else if (d == 0 && (k.Is("FROM") || k.Is("INTO") || k.Is("UNION"))) break;
            if (d == 0 && (k.K == K.Id || (k.K == K.Word && !(i + 1 < t.Count && (t[i + 1].Op("(") || t[i + 1].Op("."))) && !Keywords.Contains(k.L)) || (k.K == K.Str && t[i - 1].Is("AS")))) ids[k.L] = k.V;
        }
        return ids;
    }

    /// <summary>PostgreSQL's errors as SQL Server reports them, with the numbers callers check:
    /// 547 (foreign key or check), 2627 (duplicate key), 8152 (string too long), 515 (NULL), 208, 207, 102, ...</summary>
    SqlErr Map(Exception e)
    {
        // Errors with no mapping become 50000, carrying PostgreSQL's message text and SQLSTATE.
        // Several mapped ones (102, 8115, 245, 8117) also keep PostgreSQL's wording instead of SQL
        // Server's message text.
        if (e is AggregateException a) e = a.InnerException;
        if (e is SqlErr s) return s;
        if (e is OperationCanceledException || e is NpgsqlException { InnerException: TimeoutException }) return new SqlErr(3617, "Operation cancelled by user.", 11);
        if (e is not PostgresException p) return new SqlErr(50000, e.Message);
        string T(string x) => x ?? "";
        string tab = "dbo." + T(p.TableName), verb = kind is "INSERT" or "UPDATE" or "DELETE" ? kind : "INSERT";
        string dup = Regex.Match(p.Detail ?? "", @"=\((.*)\) already").Groups[1].Value;
        return p.SqlState switch
        {
            "23505" => new SqlErr(2627, $"Violation of {((p.ConstraintName ?? "").StartsWith("pk", StringComparison.OrdinalIgnoreCase) || (p.ConstraintName ?? "").EndsWith("_pkey") ? "PRIMARY KEY" : "UNIQUE KEY")} constraint '{T(p.ConstraintName)}'. Cannot insert duplicate key in object '{tab}'. The duplicate key value is ({dup}).", 14),
            "23503" => p.MessageText.StartsWith("update or delete")
                ? new SqlErr(547, $"The {verb} statement conflicted with the REFERENCE constraint \"{T(p.ConstraintName)}\". The conflict occurred in database \"{Db}\", table \"{tab}\".")
                : new SqlErr(547, $"The {verb} statement conflicted with the FOREIGN KEY constraint \"{T(p.ConstraintName)}\". The conflict occurred in database \"{Db}\", table \"{tab}\"."),
            "23514" when (p.ConstraintName ?? "").StartsWith("len_") => new SqlErr(8152, "String or binary data would be truncated."),
            "23514" => new SqlErr(547, $"The {verb} statement conflicted with the CHECK constraint \"{T(p.ConstraintName)}\". The conflict occurred in database \"{Db}\", table \"{tab}\"."),
            "22001" => new SqlErr(8152, "String or binary data would be truncated."),
            "23502" => new SqlErr(515, $"Cannot insert the value NULL into column '{T(p.ColumnName)}', table '{Db}.{tab}'; column does not allow nulls. {verb} fails."),
            "42P01" => new SqlErr(208, $"Invalid object name '{T(Regex.Match(p.MessageText, "\"(.*)\"").Groups[1].Value)}'."),
            "42703" => new SqlErr(207, $"Invalid column name '{T(Regex.Match(p.MessageText, "column \"?([^\" ]*)\"? ").Groups[1].Value.Split('.')[^1])}'."),
            "42P07" or "42710" => new SqlErr(2714, $"There is already an object named '{T(Regex.Match(p.MessageText, "\"(.*)\"").Groups[1].Value)}' in the database."),
            "42601" => new SqlErr(102, $"Incorrect syntax: {p.MessageText}", 15),
            "22012" => new SqlErr(8134, "Divide by zero error encountered."),
            "22003" => new SqlErr(8115, $"Arithmetic overflow error: {p.MessageText}"),
            "22P02" => new SqlErr(245, $"Conversion failed: {p.MessageText}"),
            "22007" or "22008" => new SqlErr(241, "Conversion failed when converting date and/or time from character string."),
            "40P01" => new SqlErr(1205, "Transaction was deadlocked on lock resources with another process and has been chosen as the deadlock victim. Rerun the transaction.", 13),
            "57014" => new SqlErr(3617, "Operation cancelled by user.", 11),
            "42883" => new SqlErr(8117, $"Operand data type is invalid: {p.MessageText}"),
            _ => new SqlErr(50000, $"{p.MessageText} ({p.SqlState})")
        };
    }
    #endregion

    #region Values
    static NpgsqlDbType DbType(string pgType) => pgType switch
    {
        "integer" => NpgsqlDbType.Integer, "bigint" => NpgsqlDbType.Bigint, "smallint" or "tinyint" => NpgsqlDbType.Smallint, "boolean" => NpgsqlDbType.Boolean,
        "double precision" => NpgsqlDbType.Double, "real" => NpgsqlDbType.Real, "date" => NpgsqlDbType.Date, "time" => NpgsqlDbType.Time, "bytea" => NpgsqlDbType.Bytea,
        "uuid" => NpgsqlDbType.Uuid, _ when pgType.StartsWith("numeric") => NpgsqlDbType.Numeric, _ when pgType.StartsWith("timestamp") => NpgsqlDbType.Timestamp,
        _ => NpgsqlDbType.Unknown
    };

    static NpgsqlDbType TypeOf(object v) => v switch
    {
        int => NpgsqlDbType.Integer, long => NpgsqlDbType.Bigint, short => NpgsqlDbType.Smallint, bool => NpgsqlDbType.Boolean, decimal => NpgsqlDbType.Numeric,
        double => NpgsqlDbType.Double, float => NpgsqlDbType.Real, DateTime => NpgsqlDbType.Timestamp, Guid => NpgsqlDbType.Uuid, byte[] => NpgsqlDbType.Bytea, _ => NpgsqlDbType.Unknown
    };

    static string Text(object v) => v switch
    {
        string s => s, bool b => b ? "1" : "0", DateTime d => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv), byte[] b => Encoding.Unicode.GetString(b),
        IFormattable f => f.ToString(null, Inv), _ => v.ToString()
    };

    /// <summary>A value converted to a variable's declared type, as SQL Server converts on assignment.</summary>
    static object Conv(object v, NpgsqlDbType t)
    {
        if (v == null || v is DBNull) return null;
        if (v is string s && t != NpgsqlDbType.Unknown && t != NpgsqlDbType.Text)
            return t switch
            {
                NpgsqlDbType.Boolean => s.Trim() == "1" || s.Trim().Equals("true", StringComparison.OrdinalIgnoreCase),
                NpgsqlDbType.Timestamp or NpgsqlDbType.Date => DateTime.Parse(s, Inv),
                NpgsqlDbType.Uuid => Guid.Parse(s),
                NpgsqlDbType.Bytea => Encoding.Unicode.GetBytes(s),
                NpgsqlDbType.Time => TimeSpan.Parse(s, Inv),
                _ => Conv(decimal.Parse(s, NumberStyles.Float, Inv), t)
            };
        return t switch
        {
            NpgsqlDbType.Integer => Convert.ToInt32(v, Inv), NpgsqlDbType.Bigint => Convert.ToInt64(v, Inv), NpgsqlDbType.Smallint => Convert.ToInt16(v, Inv),
            NpgsqlDbType.Boolean => Convert.ToBoolean(v, Inv), NpgsqlDbType.Numeric => Convert.ToDecimal(v, Inv), NpgsqlDbType.Double => Convert.ToDouble(v, Inv),
            NpgsqlDbType.Real => Convert.ToSingle(v, Inv), NpgsqlDbType.Unknown or NpgsqlDbType.Text => Text(v), _ => v
        };
    }
    #endregion
}
