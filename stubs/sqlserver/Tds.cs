// Stand-in for Microsoft SQL Server: the TDS 7.x wire format that SqlClient speaks — token writing, request
// reading and the value encodings of SQL Server's column and parameter types.
using System.Numerics;
using System.Text;
using NpgsqlTypes;

namespace SqlServerStandIn;

/// <summary>SQL Server types that a result column is sent as.</summary>
enum SqlT { Int, BigInt, SmallInt, TinyInt, Bit, Decimal, Float, Real, DateTime, NVarChar, VarBinary, Guid }

/// <summary>A typed value: a variable or parameter of a batch or procedure, as handed on to PostgreSQL.</summary>
sealed class Val
{
    public object V; public NpgsqlDbType T;
    public Val(object v, NpgsqlDbType t) { V = v is DBNull ? null : v; T = t; }
}

/// <summary>A buffered result set: PostgreSQL's rows with the SQL Server type chosen for each column.</summary>
sealed class ResultSet
{
    public List<string> Names = new(); public List<SqlT> Types = new(); public List<object[]> Rows = new(); public List<(uint, int)> Src = new();
    public int[] Scale; public bool[] Max;

    /// <summary>Decimal scale and (n)varchar(max)/varbinary(max) are picked from the values, as PostgreSQL's
    /// expressions carry no declared length or scale.</summary>
    public void Measure(int[] typmodScale)
    {
        int n = Types.Count; Scale = new int[n]; Max = new bool[n];
        for (int c = 0; c < n; c++)
        {
            Scale[c] = typmodScale?[c] ?? 0; int ints = 1;
            foreach (var r in Rows)
            {
                if (r[c] is decimal d) { Scale[c] = Math.Max(Scale[c], (decimal.GetBits(d)[3] >> 16) & 0xFF); ints = Math.Max(ints, Math.Truncate(Math.Abs(d)).ToString(System.Globalization.CultureInfo.InvariantCulture).Length); }
                else if (r[c] is string s && s.Length > 4000) Max[c] = true;
                else if (r[c] is byte[] b && b.Length > 8000) Max[c] = true;
            }
            Scale[c] = Math.Min(Scale[c], 38 - ints);
        }
    }
}

/// <summary>Writes TDS tokens into a buffer that the session then sends as packets.</summary>
sealed class TdsOut
{
    public MemoryStream M = new();
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS
    public void B(int b) => M.WriteByte((byte)b);
    public void U16(int v) { B(v); B(v >> 8); }
    public void I32(int v) { U16(v); U16(v >> 16); }
    public void I64(long v) { I32((int)v); I32((int)(v >> 32)); }
    public void Bytes(byte[] b) => M.Write(b, 0, b.Length);
    public void BVar(string s) { s ??= ""; B(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    public void Done(int token, int status, int curCmd, long count) { B(token); U16(status); U16(curCmd); I64(count); }

    public void EnvChange(int type, string nv, string ov)
    {
        var b = new TdsOut(); b.B(type); b.BVar(nv); b.BVar(ov);
        B(0xE3); U16((int)b.M.Length); Bytes(b.M.ToArray());
    }

    public void EnvChangeBin(int type, byte[] nv, byte[] ov)
    {
        B(0xE3); U16(3 + nv.Length + ov.Length); B(type); B(nv.Length); Bytes(nv); B(ov.Length); Bytes(ov);
    }

    /// <summary>ERROR (0xAA) or INFO (0xAB) token; SqlClient raises SqlException for class 11 and up.</summary>
    public void Message(bool error, int number, int cls, string msg, string proc)
    {
        // The state and the line number always go as 1, and the server name goes as this machine's
        // name. SQL Server sends the error's own state and the line of the batch it came from.
        var b = new TdsOut(); b.I32(number); b.B(1); b.B(cls); b.UsVar(msg); b.BVar(Environment.MachineName); b.BVar(proc ?? ""); b.I32(1);
        B(error ? 0xAA : 0xAB); U16((int)b.M.Length); Bytes(b.M.ToArray());
    }

    public void LoginAck(uint tdsVersion)
    {
        var b = new TdsOut(); b.B(1);
        b.B((int)(tdsVersion >> 24)); b.B((int)(tdsVersion >> 16)); b.B((int)(tdsVersion >> 8)); b.B((int)tdsVersion);
        // The program name and version are fixed here, whatever database answers, where SQL Server
        // reports its own version and build.
        b.BVar("Microsoft SQL Server"); b.B(15); b.B(0); b.B(0x07); b.B(0xD0);
        B(0xAD); U16((int)b.M.Length); Bytes(b.M.ToArray());
    }

    public void Result(ResultSet rs)
    {
        int n = rs.Types.Count;
        B(0x81); U16(n);
        for (int c = 0; c < n; c++)
        {
            // Every column goes out with user type 0 and flags 0x0009, so each is marked nullable
            // even where it holds no NULLs, unlike SQL Server, which reports each column's
            // declared nullability.
            I32(0); U16(0x0009);
            switch (rs.Types[c])
            {
                case SqlT.Int: B(0x26); B(4); break;
                case SqlT.BigInt: B(0x26); B(8); break;
                case SqlT.SmallInt: B(0x26); B(2); break;
                case SqlT.TinyInt: B(0x26); B(1); break;
                case SqlT.Bit: B(0x68); B(1); break;
                // Precision always goes as 38, with the scale taken from the values in Measure.
                // SQL Server sends the column's declared precision and scale.
                case SqlT.Decimal: B(0x6A); B(17); B(38); B(rs.Scale[c]); break;
                case SqlT.Float: B(0x6D); B(8); break;
                case SqlT.Real: B(0x6D); B(4); break;
                case SqlT.DateTime: B(0x6F); B(8); break;
                case SqlT.Guid: B(0x24); B(16); break;
                case SqlT.NVarChar: B(0xE7); U16(rs.Max[c] ? 0xFFFF : 8000); Bytes(Collation); break;
                case SqlT.VarBinary: B(0xA5); U16(rs.Max[c] ? 0xFFFF : 8000); break;
            }
            BVar(rs.Names[c]);
        }
        foreach (var r in rs.Rows)
        {
            B(0xD1);
            for (int c = 0; c < n; c++) Value(rs.Types[c], r[c], rs.Scale[c], rs.Max[c]);
        }
    }

    void Value(SqlT t, object v, int scale, bool max)
    {
        if (v == null)
        {
            if (t == SqlT.NVarChar || t == SqlT.VarBinary) { if (max) I64(-1); else U16(0xFFFF); } else B(0);
            return;
        }
        switch (t)
        {
            case SqlT.Int: B(4); I32(Convert.ToInt32(v)); break;
            case SqlT.BigInt: B(8); I64(Convert.ToInt64(v)); break;
            case SqlT.SmallInt: B(2); U16(Convert.ToInt16(v)); break;
            case SqlT.TinyInt: B(1); B(Convert.ToByte(v)); break;
            case SqlT.Bit: B(1); B(Convert.ToBoolean(v) ? 1 : 0); break;
            case SqlT.Float: B(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case SqlT.Real: B(4); Bytes(BitConverter.GetBytes(Convert.ToSingle(v))); break;
            case SqlT.Guid: B(16); Bytes(((Guid)v).ToByteArray()); break;
            case SqlT.DateTime:
                {
                    var d = (DateTime)v; if (d.Kind == DateTimeKind.Utc) d = d.ToLocalTime();
                    // Dates before 1753 become 1753-01-01 here. SQL Server's datetime cannot hold
                    // them, and its conversion raises an out-of-range error instead.
                    if (d.Year < 1753) d = new DateTime(1753, 1, 1);
                    int days = (int)(d.Date - new DateTime(1900, 1, 1)).TotalDays;
                    long ticks = (long)(d.TimeOfDay.Ticks / 10000.0 * 0.3 + 0.5);
                    if (ticks >= 25920000) { ticks = 0; days++; }
                    B(8); I32(days); I32((int)ticks); break;
                }
            case SqlT.Decimal:
                {
                    decimal d = Convert.ToDecimal(v); int[] bits = decimal.GetBits(d); int s = (bits[3] >> 16) & 0xFF;
                    if (s > scale) { d = Math.Round(d, Math.Min(scale, 28)); bits = decimal.GetBits(d); s = (bits[3] >> 16) & 0xFF; }
                    var m = ((new BigInteger((uint)bits[2]) << 64) | (new BigInteger((uint)bits[1]) << 32) | (uint)bits[0]) * BigInteger.Pow(10, scale - s);
                    var mb = m.ToByteArray(); var buf = new byte[16]; Array.Copy(mb, buf, Math.Min(16, mb.Length));
                    B(17); B(d < 0 ? 0 : 1); Bytes(buf); break;
                }
            case SqlT.NVarChar:
                {
                    var b = Encoding.Unicode.GetBytes(v as string ?? Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture));
                    if (max) Plp(b); else { U16(b.Length); Bytes(b); }
                    break;
                }
            case SqlT.VarBinary:
                { var b = (byte[])v; if (max) Plp(b); else { U16(b.Length); Bytes(b); } break; }
        }
    }

    void Plp(byte[] b) { I64(b.Length); if (b.Length > 0) { I32(b.Length); Bytes(b); } I32(0); }
}

/// <summary>Reads the payload of a client message (LOGIN7, batch, RPC, transaction-manager request).</summary>
sealed class TdsIn
{
    public byte[] D; public int P;
    public TdsIn(byte[] d, int p = 0) { D = d; P = p; }
    public bool More => P < D.Length;
    public int B() => D[P++];
    public int U16() { int v = D[P] | D[P + 1] << 8; P += 2; return v; }
    public int I32() { int v = BitConverter.ToInt32(D, P); P += 4; return v; }
    public long I64() { long v = BitConverter.ToInt64(D, P); P += 8; return v; }
    public byte[] Bytes(int n) { var b = new byte[n]; Array.Copy(D, P, b, 0, n); P += n; return b; }
    public string Chars(int n) { var s = Encoding.Unicode.GetString(D, P, n * 2); P += n * 2; return s; }
    public string BVar() => Chars(B());
    public string UsVar() => Chars(U16());
    public void SkipAllHeaders() { if (D.Length >= 4) P += BitConverter.ToInt32(D, 0); }

    /// <summary>Reads one RPC parameter's TYPE_INFO and value, as SqlClient sends it, into a PostgreSQL-typed value.
    /// Strings go as untyped text, so that PostgreSQL converts them as SQL Server converts strings.</summary>
    public Val Param()
    {
        int t = B();
        switch (t)
        {
            case 0x26: { B(); int n = B(); return n switch { 0 => new Val(null, NpgsqlDbType.Integer), 1 => new Val((short)B(), NpgsqlDbType.Smallint), 2 => new Val((short)U16(), NpgsqlDbType.Smallint), 4 => new Val(I32(), NpgsqlDbType.Integer), _ => new Val(I64(), NpgsqlDbType.Bigint) }; }
            case 0x30: return new Val((short)B(), NpgsqlDbType.Smallint);
            case 0x34: return new Val((short)U16(), NpgsqlDbType.Smallint);
            case 0x38: return new Val(I32(), NpgsqlDbType.Integer);
            case 0x7F: return new Val(I64(), NpgsqlDbType.Bigint);
            case 0x32: return new Val(B() != 0, NpgsqlDbType.Boolean);
            case 0x68: { B(); int n = B(); return new Val(n == 0 ? null : B() != 0, NpgsqlDbType.Boolean); }
            case 0x6D: { B(); int n = B(); return n switch { 0 => new Val(null, NpgsqlDbType.Double), 4 => new Val((double)BitConverter.ToSingle(Bytes(4)), NpgsqlDbType.Double), _ => new Val(BitConverter.ToDouble(Bytes(8)), NpgsqlDbType.Double) }; }
            case 0x6E: { B(); int n = B(); if (n == 0) return new Val(null, NpgsqlDbType.Numeric); long m = n == 4 ? I32() : ((long)I32() << 32) | (uint)I32(); return new Val(m / 10000m, NpgsqlDbType.Numeric); }
            case 0x6F:
                {
                    B(); int n = B(); if (n == 0) return new Val(null, NpgsqlDbType.Timestamp);
                    var b = new DateTime(1900, 1, 1);
                    if (n == 4) { int dd = U16(), mm = U16(); return new Val(b.AddDays(dd).AddMinutes(mm), NpgsqlDbType.Timestamp); }
                    int days = I32(); uint ticks = (uint)I32();
                    return new Val(b.AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3)), NpgsqlDbType.Timestamp);
                }
            case 0x6A: case 0x6C:
                {
                    B(); B(); int scale = B(); int n = B(); if (n == 0) return new Val(null, NpgsqlDbType.Numeric);
                    int sign = B(); var mag = new BigInteger(Bytes(n - 1), isUnsigned: true);
                    decimal d = (decimal)mag; for (int i = 0; i < scale; i++) d /= 10m;
                    return new Val(sign == 0 ? -d : d, NpgsqlDbType.Numeric);
                }
            case 0x24: { B(); int n = B(); return new Val(n == 0 ? null : new Guid(Bytes(16)), NpgsqlDbType.Uuid); }
            case 0x28: { int n = B(); return new Val(n == 0 ? null : new DateTime(1, 1, 1).AddDays(Days3()), NpgsqlDbType.Timestamp); }
            case 0x29: { int sc = B(); int n = B(); return new Val(n == 0 ? null : TimeSpan.FromTicks(Time(n, sc)), NpgsqlDbType.Time); }
            case 0x2A: case 0x2B:
                {
                    int sc = B(); int n = B(); if (n == 0) return new Val(null, NpgsqlDbType.Timestamp);
                    long tt = Time(n - 3 - (t == 0x2B ? 2 : 0), sc); var d = new DateTime(1, 1, 1).AddDays(Days3()).AddTicks(tt);
                    // The offset is applied and then dropped, leaving a local timestamp, where SQL
                    // Server's datetimeoffset keeps the offset with the value.
                    if (t == 0x2B) d = d.AddMinutes((short)U16()).ToLocalTime();
                    return new Val(d, NpgsqlDbType.Timestamp);
                }
            case 0xE7: case 0xA7: case 0xEF: case 0xAF:
                {
                    int max = U16(); P += 5; byte[] b = max == 0xFFFF ? PlpBytes() : Short();
                    return new Val(b == null ? null : (t == 0xE7 || t == 0xEF ? Encoding.Unicode : Encoding.Latin1).GetString(b), NpgsqlDbType.Unknown);
                }
            case 0xA5: case 0xAD: { int max = U16(); return new Val(max == 0xFFFF ? PlpBytes() : Short(), NpgsqlDbType.Bytea); }
            case 0x63: case 0x23:
                {
                    I32(); P += 5; int n = I32(); if (n == -1) return new Val(null, NpgsqlDbType.Unknown);
                    return new Val((t == 0x63 ? Encoding.Unicode : Encoding.Latin1).GetString(Bytes(n)), NpgsqlDbType.Unknown);
                }
            case 0x22: { I32(); int n = I32(); return new Val(n == -1 ? null : Bytes(n), NpgsqlDbType.Bytea); }
            // Types not handled above, such as table-valued parameters, raise error 8016 here,
            // though SQL Server accepts them.
            default: throw new SqlErr(8016, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Type 0x{t:X2} is not supported.");
        }
    }

    byte[] Short() { int n = U16(); return n == 0xFFFF ? null : Bytes(n); }
    int Days3() { int d = D[P] | D[P + 1] << 8 | D[P + 2] << 16; P += 3; return d; }
    long Time(int n, int scale) { long v = 0; for (int i = 0; i < n; i++) v |= (long)D[P + i] << (8 * i); P += n; for (int i = scale; i < 7; i++) v *= 10; return v; }

    byte[] PlpBytes()
    {
        long total = I64(); if (total == -1) return null;
        var ms = new MemoryStream();
        for (int n; (n = I32()) != 0;) ms.Write(Bytes(n));
        return ms.ToArray();
    }
}

/// <summary>An error as SQL Server reports it (number, class) — what the caller's SqlException carries.</summary>
sealed class SqlErr : Exception
{
    public int Number, Class;
    public SqlErr(int number, string msg, int cls = 16) : base(msg) { Number = number; Class = cls; }
}
