// Stand-in for Microsoft SQL Server: a TDS server on 127.0.0.1 that hands SQL Server's work to PostgreSQL.
// Settings: --port N or SQLSTUB_PORT (1433), --pg "<Npgsql connection string>" or SQLSTUB_PG, and
// SQLSTUB_SA_PASSWORD (sa's password when the stand-in's login table is first made). Each SQL Server database
// is one schema of that PostgreSQL database; the stand-in keeps its logins and catalog in schema "mssql".
using System.Collections.Concurrent;
using System.Net;
using System.Net.Sockets;
using System.Text;
using Npgsql;
using NpgsqlTypes;

namespace SqlServerStandIn;

static class Program
{
    public static int Main(string[] args)
    {
        string Arg(string n) { int i = Array.IndexOf(args, n); return i >= 0 && i + 1 < args.Length ? args[i + 1] : null; }
        int port = int.Parse(Arg("--port") ?? Environment.GetEnvironmentVariable("SQLSTUB_PORT") ?? "1433");
        string pg = Arg("--pg") ?? Environment.GetEnvironmentVariable("SQLSTUB_PG") ?? "Host=127.0.0.1;Port=5433;Username=postgres;Database=obberen_mssql";
        Catalog.Bootstrap(pg, Environment.GetEnvironmentVariable("SQLSTUB_SA_PASSWORD") ?? "<sa-password>");
        var l = new TcpListener(IPAddress.Loopback, port); l.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}");
        while (true) { var c = l.AcceptTcpClient(); new Thread(() => new Session(c).Run()) { IsBackground = true }.Start(); }
    }
}

/// <summary>The stand-in's own catalog in PostgreSQL: logins, databases, procedures,
/// the journal of definitions (what BACKUP replays), sessions; and the SQL Server functions, operators and
/// sys views that translated statements call.</summary>
static class Catalog
{
    public static NpgsqlDataSource Ds;
    public static readonly ConcurrentDictionary<string, string> InsertCols = new();
    public static readonly ConcurrentDictionary<uint, Dictionary<int, (string name, bool tiny)>> Cols = new();
    public static readonly ConcurrentDictionary<string, ProcDef> Procs = new();

    public static void Bootstrap(string cs, string saPassword)
    {
        var b = new NpgsqlConnectionStringBuilder(cs) { CommandTimeout = 0, Enlist = false, IncludeErrorDetail = true };
        try { using var c = new NpgsqlConnection(b.ConnectionString); c.Open(); }
        catch (PostgresException e) when (e.SqlState == "3D000")
        {
            var m = new NpgsqlConnectionStringBuilder(b.ConnectionString) { Database = "postgres" };
            using var c = new NpgsqlConnection(m.ConnectionString); c.Open();
            new NpgsqlCommand($"CREATE DATABASE \"{b.Database}\" TEMPLATE template0 ENCODING 'UTF8'", c).ExecuteNonQuery();
        }
        using (var c = new NpgsqlConnection(b.ConnectionString)) { c.Open(); new NpgsqlCommand(Setup, c).ExecuteNonQuery(); }
        Ds = NpgsqlDataSource.Create(b.ConnectionString);
        using (var c = Ds.OpenConnection())
        {
            var cmd = new NpgsqlCommand("INSERT INTO mssql.logins VALUES ('sa', $1) ON CONFLICT DO NOTHING", c);
            cmd.Parameters.Add(new NpgsqlParameter { Value = saPassword }); cmd.ExecuteNonQuery();
        }
    }

    public static void Exec(string sql, params object[] ps)
    {
        using var c = Ds.OpenConnection(); using var cmd = new NpgsqlCommand(sql, c);
        foreach (var p in ps) cmd.Parameters.Add(new NpgsqlParameter { Value = p ?? DBNull.Value });
        cmd.ExecuteNonQuery();
    }

    /// <summary>
    /// Several values here are fixed where SQL Server reports real ones. Every object has schema_id
    /// 1. Every database reports compatibility level 150, collation SQL_Latin1_General_CP1_CI_AS
    /// and state ONLINE. datepart counts weekday and week from Sunday, as under DATEFIRST 7, and
    /// ignores SET DATEFIRST, which SQL Server honours.
    /// </summary>
    const string Setup = """
CREATE EXTENSION IF NOT EXISTS citext;
CREATE SCHEMA IF NOT EXISTS mssql; CREATE SCHEMA IF NOT EXISTS sys; CREATE SCHEMA IF NOT EXISTS master;
CREATE TABLE IF NOT EXISTS mssql.logins(name citext PRIMARY KEY, password text NOT NULL);
CREATE TABLE IF NOT EXISTS mssql.databases(name citext PRIMARY KEY, database_id serial, created timestamp(3) NOT NULL DEFAULT localtimestamp, single_user boolean NOT NULL DEFAULT false);
CREATE TABLE IF NOT EXISTS mssql.procs(id serial, db text, name citext, src text NOT NULL, PRIMARY KEY(db, name));
CREATE TABLE IF NOT EXISTS mssql.ddl(seq bigserial PRIMARY KEY, db text NOT NULL, tsql text NOT NULL);
CREATE UNLOGGED TABLE IF NOT EXISTS mssql.sessions(spid int PRIMARY KEY, loginame text, hostname text, program text, dbname text, login_time timestamp(3));
TRUNCATE mssql.sessions;
INSERT INTO mssql.databases(name) VALUES ('master') ON CONFLICT DO NOTHING;
UPDATE pg_cast SET castcontext = 'a' WHERE castcontext = 'e' AND (castsource, casttarget) IN (('integer'::regtype, 'boolean'::regtype), ('boolean'::regtype, 'integer'::regtype));
DO $$ BEGIN
  IF to_regtype('public.tinyint') IS NULL THEN CREATE DOMAIN public.tinyint AS smallint; END IF;
END $$;
CREATE OR REPLACE FUNCTION public.getdate() RETURNS timestamp LANGUAGE sql VOLATILE AS $f$SELECT (date_trunc('day', t) + (round(extract(epoch from t - date_trunc('day', t)) * 300) / 300)::float8 * interval '1 second')::timestamp(3) FROM (SELECT clock_timestamp()::timestamp AS t) s$f$; -- datetime's 1/300 s, as the client reads it back
CREATE OR REPLACE FUNCTION public.tsql_isnull(a anycompatible, b anycompatible) RETURNS anycompatible LANGUAGE sql IMMUTABLE AS 'SELECT coalesce(a, b)';
CREATE OR REPLACE FUNCTION public.tsql_isnull(a boolean, b int) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT coalesce(a, b <> 0)';
CREATE OR REPLACE FUNCTION public.len(text) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT length(rtrim($1))';
CREATE OR REPLACE FUNCTION public.dpart(p text) RETURNS text LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE WHEN q IN ('year','yyyy','yy') THEN 'year' WHEN q IN ('quarter','qq','q') THEN 'quarter' WHEN q IN ('month','mm','m') THEN 'month'
    WHEN q IN ('dayofyear','dy','y') THEN 'doy' WHEN q IN ('day','dd','d') THEN 'day' WHEN q IN ('week','wk','ww') THEN 'week'
    WHEN q IN ('weekday','dw','w') THEN 'dow' WHEN q IN ('hour','hh') THEN 'hour' WHEN q IN ('minute','mi','n') THEN 'minute'
    WHEN q IN ('second','ss','s') THEN 'second' WHEN q IN ('millisecond','ms') THEN 'ms' END FROM lower(p) AS q $$;
CREATE OR REPLACE FUNCTION public.datepart(p text, d timestamp) RETURNS int LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE public.dpart(p) WHEN 'year' THEN extract(year FROM d) WHEN 'quarter' THEN extract(quarter FROM d) WHEN 'month' THEN extract(month FROM d)
    WHEN 'doy' THEN extract(doy FROM d) WHEN 'day' THEN extract(day FROM d) WHEN 'dow' THEN extract(dow FROM d) + 1
    WHEN 'week' THEN floor((extract(doy FROM d) + extract(dow FROM date_trunc('year', d)) - 1) / 7) + 1
    WHEN 'hour' THEN extract(hour FROM d) WHEN 'minute' THEN extract(minute FROM d) WHEN 'second' THEN floor(extract(second FROM d))
    WHEN 'ms' THEN floor(extract(milliseconds FROM d)) - floor(extract(second FROM d)) * 1000 END::int $$;
CREATE OR REPLACE FUNCTION public.dateadd(p text, n float8, d timestamp) RETURNS timestamp LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE public.dpart(p) WHEN 'year' THEN d + trunc(n) * interval '1 year' WHEN 'quarter' THEN d + trunc(n) * interval '3 month'
    WHEN 'month' THEN d + trunc(n) * interval '1 month' WHEN 'week' THEN d + trunc(n) * interval '7 day' WHEN 'hour' THEN d + trunc(n) * interval '1 hour'
    WHEN 'minute' THEN d + trunc(n) * interval '1 minute' WHEN 'second' THEN d + trunc(n) * interval '1 second'
    WHEN 'ms' THEN d + trunc(n) * interval '1 millisecond' ELSE d + trunc(n) * interval '1 day' END $$;
CREATE OR REPLACE FUNCTION public.mstype(t oid, m int) RETURNS int LANGUAGE sql STABLE AS $$
  SELECT CASE t WHEN 'int4'::regtype THEN 56 WHEN 'int8'::regtype THEN 127 WHEN 'int2'::regtype THEN 52 WHEN 'public.tinyint'::regtype THEN 48
    WHEN 'bool'::regtype THEN 104 WHEN 'numeric'::regtype THEN 106 WHEN 'float8'::regtype THEN 62 WHEN 'float4'::regtype THEN 59
    WHEN 'timestamp'::regtype THEN CASE WHEN m = 0 THEN 58 ELSE 61 END WHEN 'date'::regtype THEN 40 WHEN 'time'::regtype THEN 41
    WHEN 'timestamptz'::regtype THEN 43 WHEN 'bytea'::regtype THEN 165 WHEN 'uuid'::regtype THEN 36 ELSE 231 END $$;
CREATE OR REPLACE FUNCTION public.type_name(id int) RETURNS text LANGUAGE sql IMMUTABLE AS $$
  SELECT CASE id WHEN 56 THEN 'int' WHEN 127 THEN 'bigint' WHEN 52 THEN 'smallint' WHEN 48 THEN 'tinyint' WHEN 104 THEN 'bit' WHEN 106 THEN 'decimal'
    WHEN 62 THEN 'float' WHEN 59 THEN 'real' WHEN 58 THEN 'smalldatetime' WHEN 61 THEN 'datetime' WHEN 40 THEN 'date' WHEN 41 THEN 'time'
    WHEN 43 THEN 'datetimeoffset' WHEN 165 THEN 'varbinary' WHEN 36 THEN 'uniqueidentifier' WHEN 231 THEN 'nvarchar' END $$;
CREATE OR REPLACE FUNCTION public.bool_eq_int(boolean, int) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 = ($2 <> 0)';
CREATE OR REPLACE FUNCTION public.int_eq_bool(int, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $2 = ($1 <> 0)';
CREATE OR REPLACE FUNCTION public.bool_ne_int(boolean, int) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1 <> ($2 <> 0)';
CREATE OR REPLACE FUNCTION public.int_ne_bool(int, boolean) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $2 <> ($1 <> 0)';
CREATE OR REPLACE FUNCTION public.ts_add_days(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 + $2 * interval ''1 day''';
CREATE OR REPLACE FUNCTION public.ts_sub_days(timestamp, numeric) RETURNS timestamp LANGUAGE sql IMMUTABLE AS 'SELECT $1 - $2 * interval ''1 day''';
CREATE OR REPLACE FUNCTION public.int_add_small(int, smallint) RETURNS int LANGUAGE sql IMMUTABLE AS 'SELECT CASE WHEN $2 IS NULL THEN $1 ELSE coalesce($1, 0) + $2 END';
-- LIKE on a number compares its text, as SQL Server converts it (e.g. intGLNumber LIKE '%%').
CREATE OR REPLACE FUNCTION public.num_like(bigint, text) RETURNS boolean LANGUAGE sql IMMUTABLE AS 'SELECT $1::text LIKE $2';
DO $$ BEGIN
  CREATE OPERATOR public.~~ (LEFTARG = bigint, RIGHTARG = text, FUNCTION = public.num_like);
EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN
  CREATE AGGREGATE public.tsql_sum(int) (SFUNC = int4pl, STYPE = int);
  CREATE AGGREGATE public.tsql_sum(bigint) (SFUNC = int8pl, STYPE = bigint);
  CREATE AGGREGATE public.tsql_sum(smallint) (SFUNC = public.int_add_small, STYPE = int);
  CREATE AGGREGATE public.tsql_sum(numeric) (SFUNC = numeric_add, STYPE = numeric);
  CREATE AGGREGATE public.tsql_sum(float8) (SFUNC = float8pl, STYPE = float8);
  CREATE AGGREGATE public.tsql_sum(real) (SFUNC = float4pl, STYPE = real);
EXCEPTION WHEN duplicate_function THEN NULL; END $$;
DO $$ BEGIN
  CREATE OPERATOR public.= (LEFTARG = boolean, RIGHTARG = int, FUNCTION = public.bool_eq_int, COMMUTATOR = =);
  CREATE OPERATOR public.= (LEFTARG = int, RIGHTARG = boolean, FUNCTION = public.int_eq_bool, COMMUTATOR = =);
  CREATE OPERATOR public.<> (LEFTARG = boolean, RIGHTARG = int, FUNCTION = public.bool_ne_int, COMMUTATOR = <>);
  CREATE OPERATOR public.<> (LEFTARG = int, RIGHTARG = boolean, FUNCTION = public.int_ne_bool, COMMUTATOR = <>);
  CREATE OPERATOR public.+ (LEFTARG = text, RIGHTARG = text, FUNCTION = textcat);
  CREATE OPERATOR public.+ (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = public.ts_add_days);
  CREATE OPERATOR public.- (LEFTARG = timestamp, RIGHTARG = numeric, FUNCTION = public.ts_sub_days);
EXCEPTION WHEN duplicate_function THEN NULL; END $$;
CREATE OR REPLACE VIEW sys.objects AS
  SELECT c.oid::int AS object_id, coalesce(obj_description(c.oid, 'pg_class'), c.relname)::citext AS name, 1 AS schema_id, (CASE c.relkind WHEN 'v' THEN 'V' ELSE 'U' END)::citext AS type,
    (CASE c.relkind WHEN 'v' THEN 'VIEW' ELSE 'USER_TABLE' END)::citext AS type_desc
  FROM pg_class c
  WHERE c.relnamespace = (SELECT oid FROM pg_namespace WHERE nspname = current_schema()) AND c.relkind IN ('r', 'v')
  UNION ALL SELECT 1000000000 + p.id, p.name, 1, 'P'::citext, 'SQL_STORED_PROCEDURE'::citext FROM mssql.procs p WHERE p.db = current_schema();
CREATE OR REPLACE VIEW sys.tables AS SELECT * FROM sys.objects WHERE type = 'U';
CREATE OR REPLACE VIEW sys.all_columns AS
  SELECT a.attrelid::int AS object_id, coalesce(col_description(a.attrelid, a.attnum), a.attname)::citext AS name, a.attnum::int AS column_id,
    public.mstype(a.atttypid, a.atttypmod) AS system_type_id, public.mstype(a.atttypid, a.atttypmod) AS user_type_id,
    NOT a.attnotnull AS is_nullable, a.attidentity <> '' AS is_identity
  FROM pg_attribute a JOIN pg_class c ON c.oid = a.attrelid
  WHERE c.relnamespace = (SELECT oid FROM pg_namespace WHERE nspname = current_schema()) AND c.relkind IN ('r', 'v') AND a.attnum > 0 AND NOT a.attisdropped;
CREATE OR REPLACE VIEW sys.databases AS
  SELECT name, database_id, created AS create_date, 150::smallint AS compatibility_level, 'SQL_Latin1_General_CP1_CI_AS'::citext AS collation_name,
    (CASE WHEN single_user THEN 'SINGLE_USER' ELSE 'MULTI_USER' END)::citext AS user_access_desc, 0::smallint AS state, 'ONLINE'::citext AS state_desc
  FROM mssql.databases;
CREATE OR REPLACE FUNCTION public.object_id(n text, t text DEFAULT NULL) RETURNS int LANGUAGE sql STABLE AS $$
  SELECT o.object_id FROM sys.objects o WHERE o.name = btrim(regexp_replace(n, '^.*\.', ''), '[]"') AND (t IS NULL OR o.type = upper(btrim(t))) LIMIT 1 $$;
CREATE OR REPLACE FUNCTION public.db_name() RETURNS text LANGUAGE sql STABLE AS 'SELECT name::text FROM mssql.databases WHERE lower(name) = current_schema()';
""";
}

/// <summary>One client connection: the TDS exchange (pre-login, login, requests, attention) and the state
/// SQL Server keeps per session (database, transaction, NOCOUNT). Execution is in Engine.cs.</summary>
sealed partial class Session
{
    /// <summary>
    /// Session ids start at 51 and only ever count up, whereas SQL Server reuses the ids of
    /// sessions that have closed.
    /// </summary>
    static int lastSpid = 50;
    public static readonly ConcurrentDictionary<int, Session> All = new();
    readonly TcpClient tcp; readonly Stream ns, ws; readonly object sendLock = new();
    public readonly int Spid; int packetSize = 4096; byte packetId;
    public string Login, LoginDb, Db;
    NpgsqlConnection pg;
    volatile bool attn; volatile NpgsqlCommand running;

    public Session(TcpClient c) { tcp = c; tcp.NoDelay = true; ns = c.GetStream(); ws = new BufferedStream(ns, 65536); Spid = Interlocked.Increment(ref lastSpid); }

    public void Run()
    {
        var cur = Task.CompletedTask;
        try
        {
            if (!Handshake()) return;
            while (true)
            {
                var m = Read(); if (m == null) break;
                if (m.Type == 6)
                {
                    attn = true; try { running?.Cancel(); } catch { }
                    cur.Wait(); var o = new TdsOut(); o.Done(0xFD, 0x20, 0, 0); Send(o, m.Sid); attn = false; continue;
                }
                cur.Wait(); cur = Task.Run(() => Handle(m.Sid, m.Type, m.Status, m.Data.ToArray()));
            }
        }
        catch (Exception) { }
        finally { try { cur.Wait(); } catch { } Close(); }
    }

    /// <summary>Ends the session as SQL Server's ROLLBACK IMMEDIATE or KILL would: its work is rolled back.</summary>
    public void Kill() { try { running?.Cancel(); } catch { } try { tcp.Close(); } catch { } }

    void Close()
    {
        All.TryRemove(Spid, out _);
        try { Catalog.Exec("DELETE FROM mssql.sessions WHERE spid = $1", Spid); } catch { }
        try { pg?.Dispose(); } catch { }
        try { tcp.Close(); } catch { }
    }

    /// <summary>One client message (all its packets up to end-of-message). With MARS the packets come inside
    /// SMP frames of several sessions (SYN opens one, FIN closes it, ACK widens the window); each session gets
    /// its replies in its own frames, and the client is kept allowed to send.</summary>
    Msg Read()
    {
        var h = new byte[8];
        while (true)
        {
            int sid = 0;
            if (mars)
            {
                var sh = new byte[16]; if (!Fill(sh)) return null;
                sid = BitConverter.ToUInt16(sh, 2); int flags = sh[1]; uint seq = BitConverter.ToUInt32(sh, 8);
                if (flags == 0x04) { lock (sendLock) { Frame(sid, 0x04, null, 0, 0); ws.Flush(); } continue; }
                if (flags != 0x08) continue;
                lock (sendLock) if (!grant.TryGetValue(sid, out uint g) || g - seq <= 2) { grant[sid] = seq + 8; Frame(sid, 0x02, null, 0, 0); ws.Flush(); }
            }
            if (!Fill(h)) return null;
            var body = new byte[(h[2] << 8 | h[3]) - 8]; if (!Fill(body)) return null;
            if (!parts.TryGetValue(sid, out var m)) parts[sid] = m = new Msg { Sid = sid, Type = h[0], Status = h[1] };
            m.Data.Write(body);
            if ((h[1] & 1) != 0) { parts.Remove(sid); return m; }
        }
    }

    sealed class Msg { public int Sid, Type, Status; public MemoryStream Data = new(); }
    readonly Dictionary<int, Msg> parts = new();
    readonly Dictionary<int, uint> grant = new(), sent = new();
    bool mars, wantMars;

    bool Fill(byte[] b) { for (int o = 0, r; o < b.Length; o += r) if ((r = ns.Read(b, o, b.Length - o)) <= 0) return false; return true; }

    void Frame(int sid, int flags, byte[] p, int off, int n)
    {
        sent.TryGetValue(sid, out uint seq); if (flags == 0x08) sent[sid] = ++seq;
        grant.TryGetValue(sid, out uint g); if (g == 0) grant[sid] = g = 4;
        var hd = new byte[16]; hd[0] = 0x53; hd[1] = (byte)flags; BitConverter.GetBytes((ushort)sid).CopyTo(hd, 2);
        BitConverter.GetBytes(16 + n).CopyTo(hd, 4); BitConverter.GetBytes(seq).CopyTo(hd, 8); BitConverter.GetBytes(g).CopyTo(hd, 12);
        ws.Write(hd); if (n > 0) ws.Write(p, off, n);
    }

    /// <summary>Sends one reply (packet type 4, tabular result) split into packets of the negotiated size.</summary>
    void Send(TdsOut o, int sid = 0)
    {
        var p = o.M.ToArray(); int max = packetSize - 8, off = 0;
        lock (sendLock)
        {
            do
            {
                int n = Math.Min(max, p.Length - off); bool last = off + n >= p.Length;
                var pk = new byte[n + 8]; pk[0] = 4; pk[1] = (byte)(last ? 1 : 0); pk[2] = (byte)((n + 8) >> 8); pk[3] = (byte)(n + 8); pk[5] = (byte)Spid; pk[6] = packetId++;
                Array.Copy(p, off, pk, 8, n); off += n;
                if (mars) Frame(sid, 0x08, pk, 0, pk.Length); else ws.Write(pk);
            } while (off < p.Length);
            ws.Flush();
        }
    }

    /// <summary>PRELOGIN (answered with encryption not supported, so nothing is encrypted) and LOGIN7 with
    /// SQL Server authentication against the stand-in's login table.</summary>
    bool Handshake()
    {
        var m = Read(); if (m == null) return false;
        if (m.Type == 0x12)
        {
            var pre = m.Data.ToArray();
            for (int i = 0; i + 5 <= pre.Length && pre[i] != 0xFF; i += 5) if (pre[i] == 4 && (pre[i + 3] << 8 | pre[i + 4]) > 0) wantMars = pre[pre[i + 1] << 8 | pre[i + 2]] == 1;
            // The PRELOGIN reply always carries the same fixed version bytes, instance byte 0 and
            // an empty thread id, whereas SQL Server reports its own build here.
            var opts = new (int tok, byte[] data)[] { (0, new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, Array.Empty<byte>()), (4, new byte[] { (byte)(wantMars ? 1 : 0) }) };
            var o = new TdsOut(); int off = opts.Length * 5 + 1;
            foreach (var (tok, d) in opts) { o.B(tok); o.B(off >> 8); o.B(off); o.B(d.Length >> 8); o.B(d.Length); off += d.Length; }
            o.B(0xFF); foreach (var (_, d) in opts) o.Bytes(d);
            Send(o);
            m = Read(); if (m == null) return false;
        }
        if (m.Type != 0x10) return false;
        var d7 = m.Data.ToArray(); var r = new TdsIn(d7); int sid = m.Sid;
        r.I32(); uint ver = (uint)r.I32(); int pkt = r.I32();
        string S(int at) { int o = BitConverter.ToUInt16(d7, at), n = BitConverter.ToUInt16(d7, at + 2); return Encoding.Unicode.GetString(d7, o, n * 2); }
        bool ext = (d7[27] & 0x10) != 0;
        string host = S(36), user = S(40), app = S(48), db = S(68);
        int po = BitConverter.ToUInt16(d7, 44), pn = BitConverter.ToUInt16(d7, 46);
        var pw = new byte[pn * 2];
        for (int i = 0; i < pw.Length; i++) { int b = d7[po + i] ^ 0xA5; pw[i] = (byte)((b >> 4) | ((b & 0x0F) << 4)); }
        var reply = new TdsOut();
        try
        {
            pg = Catalog.Ds.OpenConnection();
            var stored = Scalar1("SELECT password FROM mssql.logins WHERE name = $1", user) as string;
            if (stored == null || stored != Encoding.Unicode.GetString(pw)) throw new SqlErr(18456, $"Login failed for user '{user}'.", 14);
            Login = user;
            string spelled = Scalar1("SELECT name::text FROM mssql.databases WHERE name = $1", db.Length == 0 ? "master" : db) as string
                ?? throw new SqlErr(4060, $"Cannot open database \"{db}\" requested by the login. The login failed.", 11);
            SingleUserCheck(spelled);
            LoginDb = spelled; SetDb(spelled);
            Catalog.Exec("INSERT INTO mssql.sessions VALUES ($1, $2, $3, $4, $5, localtimestamp)", Spid, user, host, app, spelled);
            All[Spid] = this;
            packetSize = pkt is >= 512 and <= 32767 ? pkt : 4096;
            // The language is always us_english and the collation is always the fixed
            // TdsOut.Collation, whatever the login's defaults are; SQL Server sends the login's
            // own default language instead.
            reply.EnvChange(1, Db, ""); reply.EnvChange(2, "us_english", ""); reply.EnvChangeBin(7, TdsOut.Collation, Array.Empty<byte>());
            // Any TDS version other than the four listed is acknowledged as the last of them,
            // whereas SQL Server acknowledges the lower of the client's version and its own.
            reply.LoginAck(ver is 0x72090002 or 0x730A0003 or 0x730B0003 or 0x74000004 ? ver : 0x74000004);
            // The old packet size in this ENVCHANGE is always "4096", whatever size the client
            // asked for.
            reply.EnvChange(4, packetSize.ToString(), "4096");
            // A feature-extension request gets only the 0xFF terminator, so none of the features
            // the client asked for is acknowledged, whereas SQL Server acknowledges the ones it
            // supports.
            if (ext) { reply.B(0xAE); reply.B(0xFF); }
            reply.Done(0xFD, 0, 0, 0);
            Send(reply, sid); mars = wantMars; return true;
        }
        catch (Exception e)
        {
            var err = e as SqlErr ?? new SqlErr(18456, $"Login failed for user '{user}'. {e.Message}", 14);
            reply.Message(true, err.Number, Math.Max(err.Class, 11), err.Message, null); reply.Done(0xFD, 2, 0, 0);
            Send(reply, sid); return false;
        }
    }

    object Scalar1(string sql, object p)
    {
        using var cmd = new NpgsqlCommand(sql, pg, tx); cmd.Parameters.Add(new NpgsqlParameter { Value = p, NpgsqlDbType = NpgsqlDbType.Unknown });
        var v = cmd.ExecuteScalar(); return v is DBNull ? null : v;
    }
}
