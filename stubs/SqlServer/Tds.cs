// Stand-in for SQL Server (stubs/SqlServer): the TDS 7.4 wire layer used by Program.cs.
// Reads requests (TYPE_INFO and values of RPC parameters, incl. PLP and table-valued parameters)
// and writes responses (tokens, column types and values), split into packets of the negotiated size.
using System.Buffers.Binary;
using System.Globalization;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>A TDS type (TYPE_INFO): type byte, length, precision/scale, collation; the columns of a TVP.</summary>
sealed class TdsType
{
    public byte Type; public int Len; public byte Prec, Scale; public byte[] Collation;
    public List<TdsType> Columns;

    public static readonly byte[] DefaultCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS
    public bool Plp => Len == 0xFFFF && Type is 0xA5 or 0xA7 or 0xAF or 0xE7 or 0xEF;
    public static TdsType Int(int len) => new() { Type = 0x26, Len = len };
    public static TdsType NVarChar(long chars, bool fixedLen = false) =>
        new() { Type = fixedLen ? (byte)0xEF : (byte)0xE7, Len = chars * 2 > 8000 || chars <= 0 ? 0xFFFF : (int)chars * 2, Collation = DefaultCollation };

    /// <summary>The type of a RETURNVALUE of this (request) type: (var)char goes back as n(var)char.</summary>
    public TdsType ForOutput() => Type is 0xA7 or 0xAF ? new() { Type = (byte)(Type + 0x40), Len = Plp || Len > 4000 ? 0xFFFF : Len * 2, Collation = Collation } : this;
}

/// <summary>Reads a request message.</summary>
sealed class TdsReader
{
    readonly byte[] b; public int Pos;
    public TdsReader(byte[] data, int pos = 0) { b = data; Pos = pos; }
    public bool End => Pos >= b.Length;
    public byte U8() => b[Pos++];
    public ushort U16() { var v = BinaryPrimitives.ReadUInt16LittleEndian(b.AsSpan(Pos)); Pos += 2; return v; }
    public uint U32() { var v = BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(Pos)); Pos += 4; return v; }
    public ulong U64() { var v = BinaryPrimitives.ReadUInt64LittleEndian(b.AsSpan(Pos)); Pos += 8; return v; }
    public byte[] Bytes(int n) { var v = b.AsSpan(Pos, n).ToArray(); Pos += n; return v; }
    public string Chars(int n) { var s = Encoding.Unicode.GetString(b, Pos, n * 2); Pos += n * 2; return s; }
    public string BVarChar() => Chars(U8());
    public void SkipAllHeaders() => Pos += (int)BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(Pos));

    public TdsType TypeInfo()
    {
        var t = new TdsType { Type = U8() };
        switch (t.Type)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: t.Len = U8(); break;   // INTN, BITN, FLTN, MONEYN, DATETIMN
            case 0x6A: case 0x6C: t.Len = U8(); t.Prec = U8(); t.Scale = U8(); break;
            case 0x29: t.Scale = U8(); break;                           // TIME
            case 0xA5: t.Len = U16(); break;                            // BIGVARBINARY
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: t.Len = U16(); t.Collation = Bytes(5); break;
            case 0xF3:                                                  // table-valued parameter
                BVarChar(); BVarChar(); BVarChar();
                t.Columns = new();
                int n = U16();
                if (n != 0xFFFF)
                    for (int i = 0; i < n; i++)
                    {
                        U32(); U16(); t.Columns.Add(TypeInfo()); BVarChar();   // user type, flags, type, name
                    }
                // A TVP that carries ordering metadata is refused here, and so is any parameter
                // type not listed in this switch, while SQL Server accepts both.
                if (U8() != 0) throw new NotSupportedException("TVP ordering is not supported");
                break;
            default: throw new NotSupportedException($"parameter type 0x{t.Type:X2} is not supported");
        }
        return t;
    }

    /// <summary>Reads one value of the given type; DBNull for NULL. A TVP gives its rows.</summary>
    public object Value(TdsType t)
    {
        switch (t.Type)
        {
            case 0xA5: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                byte[] raw;
                if (t.Plp) { raw = Plp(); if (raw == null) return DBNull.Value; }
                else { int n = U16(); if (n == 0xFFFF) return DBNull.Value; raw = Bytes(n); }
                return t.Type is 0xA5 ? raw : t.Type is 0xE7 or 0xEF ? Encoding.Unicode.GetString(raw) : Encoding.Latin1.GetString(raw);
            case 0xF3:
                var rows = new List<object[]>();
                while (U8() == 0x01)
                    rows.Add(t.Columns.Select(Value).ToArray());
                return rows;
            default:
                int len = U8();
                return len == 0 ? DBNull.Value : Decode(t, Bytes(len));
        }
    }

    byte[] Plp()
    {
        ulong total = U64();
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (uint n; (n = U32()) != 0;) ms.Write(Bytes((int)n));
        return ms.ToArray();
    }

    static readonly DateTime Base1900 = new(1900, 1, 1);

    static object Decode(TdsType t, byte[] v)
    {
        switch (t.Type)
        {
            case 0x26:
                return v.Length switch { 1 => v[0], 2 => BinaryPrimitives.ReadInt16LittleEndian(v), 4 => BinaryPrimitives.ReadInt32LittleEndian(v), _ => (object)BinaryPrimitives.ReadInt64LittleEndian(v) };
            case 0x68: return v[0] != 0;
            case 0x6D:
                return v.Length == 4 ? BinaryPrimitives.ReadSingleLittleEndian(v) : (object)BinaryPrimitives.ReadDoubleLittleEndian(v);
            case 0x6E:
                return (((long)BinaryPrimitives.ReadInt32LittleEndian(v) << 32) | BinaryPrimitives.ReadUInt32LittleEndian(v.AsSpan(4))) / 10000m;
            case 0x6F:
                return Base1900.AddDays(BinaryPrimitives.ReadInt32LittleEndian(v))
                    .AddTicks((long)Math.Round(BinaryPrimitives.ReadUInt32LittleEndian(v.AsSpan(4)) * (TimeSpan.TicksPerSecond / 300.0)));
            case 0x6A: case 0x6C:
                var mag = new BigInteger(v.AsSpan(1), isUnsigned: true);
                if (v[0] == 0) mag = -mag;
                return ToDecimal(mag, t.Scale);
            case 0x29:
                long x = 0;
                for (int i = v.Length - 1; i >= 0; i--) x = (x << 8) | v[i];
                for (int s = t.Scale; s < 7; s++) x *= 10;
                return new TimeSpan(x);
        }
        throw new NotSupportedException($"type 0x{t.Type:X2}");
    }

    public static object ToDecimal(BigInteger unscaled, int scale)
    {
        var abs = BigInteger.Abs(unscaled);
        if (abs.GetBitLength() <= 96 && scale <= 28)
        {
            var bytes = new byte[12];
            abs.TryWriteBytes(bytes, out _, isUnsigned: true);
            return new decimal(BitConverter.ToInt32(bytes, 0), BitConverter.ToInt32(bytes, 4), BitConverter.ToInt32(bytes, 8), unscaled.Sign < 0, (byte)scale);
        }
        var s = abs.ToString().PadLeft(scale + 1, '0');   // too wide for System.Decimal: pass it on as text
        return (unscaled.Sign < 0 ? "-" : "") + (scale == 0 ? s : s[..^scale] + "." + s[^scale..]);
    }
}

/// <summary>Builds a response and sends it in packets (type 4) of the negotiated size.</summary>
sealed class TdsWriter
{
    readonly NetworkStream net; MemoryStream buf = new();
    public int PacketSize = 4096;
    byte packetId = 1;
    public TdsWriter(NetworkStream stream) { net = stream; }

    public long Mark => buf.Length;
    public void Rewind(long mark) => buf.SetLength(mark);
    public void U8(int v) => buf.WriteByte((byte)v);
    public void U16(int v) { Span<byte> s = stackalloc byte[2]; BinaryPrimitives.WriteUInt16LittleEndian(s, (ushort)v); buf.Write(s); }
    public void I32(int v) { Span<byte> s = stackalloc byte[4]; BinaryPrimitives.WriteInt32LittleEndian(s, v); buf.Write(s); }
    public void I64(long v) { Span<byte> s = stackalloc byte[8]; BinaryPrimitives.WriteInt64LittleEndian(s, v); buf.Write(s); }
    public void Bytes(ReadOnlySpan<byte> v) => buf.Write(v);
    public void BVarChar(string s) { s ??= ""; U8(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    /// <summary>Writes a token with a USHORT length prefix.</summary>
    void Sized(int token, Action body)
    {
        U8(token); long at = buf.Position; U16(0); body();
        long end = buf.Position; buf.Position = at; U16((int)(end - at - 2)); buf.Position = end;
    }

    public void Done(int token, int status, int curCmd, long count) { U8(token); U16(status); U16(curCmd); I64(count); }
    public void Message(bool error, int number, string text, string proc = "", int cls = 16) => Sized(error ? 0xAA : 0xAB, () =>
    {
        // The state is always 1, the server name is fixed and the line number is always 1; SQL
        // Server fills these in from the actual error.
        I32(number); U8(1); U8(error ? cls : 0); UsVarChar(text); BVarChar("SQLSTANDIN"); BVarChar(proc); I32(1);
    });
    public void EnvChange(int type, string now, string old) => Sized(0xE3, () => { U8(type); BVarChar(now); BVarChar(old); });
    public void EnvChangeBytes(int type, byte[] now, byte[] old) => Sized(0xE3, () => { U8(type); U8(now.Length); Bytes(now); U8(old.Length); Bytes(old); });
    /// <summary>
    /// The TDS version, program name and program version sent here are fixed, while SQL Server
    /// reports its own name and build.
    /// </summary>
    public void LoginAck() => Sized(0xAD, () => { U8(1); Bytes(new byte[] { 0x74, 0, 0, 4 }); BVarChar("SQL Server stand-in"); Bytes(new byte[] { 13, 0, 0x0F, 0xA1 }); });
    public void ReturnStatus(int v) { U8(0x79); I32(v); }

    public void ColMetadata(IList<(string Name, TdsType Type)> cols)
    {
        U8(0x81); U16(cols.Count);
        foreach (var (name, t) in cols) { I32(0); U16(0x0001); TypeInfo(t); BVarChar(name); } // always fNullable: for a NOT NULL column the client reads the fixed-length type with no length byte
    }

    public void ReturnValue(int ordinal, string name, TdsType t, object v)
    {
        U8(0xAC); U16(ordinal); BVarChar(name); U8(1); I32(0); U16(0x0001); TypeInfo(t); Value(t, v);
    }

    public void TypeInfo(TdsType t)
    {
        U8(t.Type);
        switch (t.Type)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: U8(t.Len); break;
            // The length byte is always 17 here, while SQL Server sends 5, 9, 13 or 17 depending
            // on the precision.
            case 0x6A: case 0x6C: U8(17); U8(t.Prec); U8(t.Scale); break;
            case 0x29: case 0x2A: U8(t.Scale); break;
            case 0xA5: U16(t.Len); break;
            case 0xE7: case 0xEF: U16(t.Len); Bytes(t.Collation ?? TdsType.DefaultCollation); break;
        }
    }

    static readonly DateTime Base1900 = new(1900, 1, 1);

    /// <summary>Writes a value (from MariaDB or a request) as the given type.</summary>
    public void Value(TdsType t, object v)
    {
        var ci = CultureInfo.InvariantCulture;
        if (v is null or DBNull)
        {
            if (t.Plp) I64(-1);
            else if (t.Type is 0xA5 or 0xE7 or 0xEF) U16(0xFFFF);
            else U8(0);
            return;
        }
        switch (t.Type)
        {
            case 0x26:
                U8(t.Len);
                if (t.Len == 1) U8(Convert.ToByte(v, ci)); else if (t.Len == 2) U16(Convert.ToInt16(v, ci));
                else if (t.Len == 4) I32(Convert.ToInt32(v, ci)); else I64(Convert.ToInt64(v, ci));
                break;
            case 0x68: U8(1); U8(v is string text ? (text == "1" || text.Equals("true", StringComparison.OrdinalIgnoreCase) ? 1 : 0) : Convert.ToBoolean(v, ci) ? 1 : 0); break;
            case 0x6D:
                U8(t.Len);
                if (t.Len == 4) { Span<byte> f = stackalloc byte[4]; BinaryPrimitives.WriteSingleLittleEndian(f, Convert.ToSingle(v, ci)); Bytes(f); }
                else { Span<byte> d = stackalloc byte[8]; BinaryPrimitives.WriteDoubleLittleEndian(d, Convert.ToDouble(v, ci)); Bytes(d); }
                break;
            case 0x6E:
                var m = (long)Math.Round(Convert.ToDecimal(v, ci) * 10000m);
                U8(8); I32((int)(m >> 32)); I32((int)m);
                break;
            case 0x6F:
                var dt = ToDateTime(v);
                if (dt < Base1900) { U8(0); break; }                  // zero or out-of-range dates: NULL
                U8(8);
                int days = (dt.Date - Base1900).Days, ticks = (int)Math.Round(dt.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                if (ticks >= 300 * 86400) { days++; ticks = 0; }
                I32(days); I32(ticks);
                break;
            case 0x6A: case 0x6C:
                var dec = v is string ds ? decimal.Parse(ds, ci) : Convert.ToDecimal(v, ci);
                int scale = t.Scale;
                var digits = Math.Abs(Math.Round(dec, Math.Min(scale, 28))).ToString("F" + scale, ci).Replace(".", "");
                var mag = new byte[16];
                BigInteger.Parse(digits, ci).TryWriteBytes(mag, out _, isUnsigned: true);
                U8(17); U8(dec < 0 ? 0 : 1); Bytes(mag);
                break;
            case 0x29: TimePart(v is TimeSpan ts ? ts.Ticks : ToDateTime(v).TimeOfDay.Ticks, t.Scale, 0); break;
            case 0x2A:
                var d2 = ToDateTime(v);
                TimePart(d2.TimeOfDay.Ticks, t.Scale, 3); Int24((d2.Date - DateTime.MinValue).Days);
                break;
            case 0xA5:
                var bin = v as byte[] ?? Encoding.UTF8.GetBytes(Convert.ToString(v, ci));
                if (t.Plp) Plp(bin); else { U16(bin.Length); Bytes(bin); }
                break;
            case 0xE7: case 0xEF:
                var str = v switch
                {
                    byte[] bytes => Encoding.UTF8.GetString(bytes),
                    DateTime date => date.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", ci).TrimEnd('.'),
                    bool flag => flag ? "1" : "0",
                    _ => Convert.ToString(v, ci),
                };
                var u = Encoding.Unicode.GetBytes(str);
                if (t.Plp) Plp(u); else { U16(u.Length); Bytes(u); }
                break;
            default: throw new NotSupportedException($"type 0x{t.Type:X2}");
        }
    }

    static DateTime ToDateTime(object v) => v switch
    {
        DateTime d => d,
        _ => DateTime.Parse(Convert.ToString(v, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture),
    };
    void Int24(int x) { U8(x); U8(x >> 8); U8(x >> 16); }
    void TimePart(long ticks, int scale, int extra)
    {
        for (int s = scale; s < 7; s++) ticks /= 10;
        int n = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
        U8(n + extra);
        for (int i = 0; i < n; i++) { U8((int)(ticks & 0xFF)); ticks >>= 8; }
    }
    void Plp(byte[] data)
    {
        I64(data.Length);
        if (data.Length > 0) { I32(data.Length); Bytes(data); }
        I32(0);
    }

    /// <summary>Sends the full packets gathered so far (called between rows).</summary>
    public void FlushFull()
    {
        int payload = PacketSize - 8;
        if (buf.Length <= payload) return;
        var data = buf.ToArray();
        int sent = 0;
        while (data.Length - sent > payload) { Packet(data.AsSpan(sent, payload), false); sent += payload; }
        buf = new MemoryStream();
        buf.Write(data.AsSpan(sent));
    }

    /// <summary>Sends the rest of the response, the last packet marked end-of-message.</summary>
    public void Finish()
    {
        FlushFull();
        Packet(buf.ToArray(), true);
        buf = new MemoryStream();
        packetId = 1;
    }

    void Packet(ReadOnlySpan<byte> payload, bool last)
    {
        var p = new byte[payload.Length + 8];
        p[0] = 4; p[1] = (byte)(last ? 1 : 0);
        // Header bytes 4 and 5 stay zero here, where SQL Server puts the session's SPID.
        BinaryPrimitives.WriteUInt16BigEndian(p.AsSpan(2), (ushort)p.Length);
        p[6] = packetId++;
        payload.CopyTo(p.AsSpan(8));
        net.Write(p);
    }
}
