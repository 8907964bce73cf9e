// TDS wire format (the protocol System.Data.SqlClient speaks): packets, tokens, typed values.
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

enum Kind { Int1, Int2, Int4, Int8, Bit, Real, Float, Decimal, Money, DateTime, NVarChar, VarBinary }

class Col
{
    public string Name; public Kind Kind; public int Size = 4000; public bool Max; public byte Prec = 18, Scale;
}

class ResultSet
{
    public List<Col> Cols = new();
    public List<object[]> Rows = new();
}

/// <summary>Builds the tokens of one response and sends them as TDS packets.</summary>
class TdsWriter
{
    readonly MemoryStream ms = new();
    public static readonly byte[] Collation = { 0x12, 0x04, 0xD0, 0x00, 0x00 }; // Korean_Wansung_CI_AS, as SERVERPROPERTY says
    public static readonly Encoding Ansi = CodePagesEncodingProvider.Instance.GetEncoding(949); // its code page, for varchar
    public void B(byte v) => ms.WriteByte(v);
    public void U16(int v) { B((byte)v); B((byte)(v >> 8)); }
    public void I32(int v) { U16(v & 0xFFFF); U16((v >> 16) & 0xFFFF); }
    public void I64(long v) { I32((int)v); I32((int)(v >> 32)); }
    public void Bytes(byte[] b) => ms.Write(b, 0, b.Length);
    public void BVarChar(string s) { s ??= ""; B((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public long Length => ms.Length;

    // Writes a token with a 2-byte length prefix around what body writes.
    void Sized(byte token, Action body)
    {
        B(token); long at = ms.Position; U16(0); body();
        long end = ms.Position; ms.Position = at; U16((int)(end - at - 2)); ms.Position = end;
    }

    public void EnvChange(byte type, string newV, string oldV) => Sized(0xE3, () => { B(type); BVarChar(newV); BVarChar(oldV); });
    public void EnvChangeBytes(byte type, byte[] newV, byte[] oldV) =>
        Sized(0xE3, () => { B(type); B((byte)newV.Length); Bytes(newV); B((byte)oldV.Length); Bytes(oldV); });

    public void Message(bool error, int number, byte cls, string text, byte state = 1) => Sized(error ? (byte)0xAA : (byte)0xAB, () =>
    {
        // The line number is always 1 and the procedure name is empty, where SQL Server reports
        // where the message arose.
        I32(number); B(state); B(cls); UsVarChar(text); BVarChar(Server.MachineInstance); BVarChar(""); I32(1);
    });

    public void LoginAck(uint tdsVersion) => Sized(0xAD, () =>
    {
        B(1); B((byte)(tdsVersion >> 24)); B((byte)(tdsVersion >> 16)); B((byte)(tdsVersion >> 8)); B((byte)tdsVersion);
        BVarChar("Microsoft SQL Server"); B(10); B(50); B(1600 >> 8); B(1600 & 0xFF);
    });

    public void Done(int status, int curCmd, long rows) { B(0xFD); U16(status); U16(curCmd); I64(rows); }

    public void Results(ResultSet rs)
    {
        B(0x81); U16(rs.Cols.Count);
        foreach (var c in rs.Cols)
        {
            // Every column is flagged nullable and sent with a nullable type (INTN, FLTN and the
            // like), whereas SQL Server sends fixed-length types such as INT4 for NOT NULL
            // columns.
            I32(0); U16(0x09);
            switch (c.Kind)
            {
                case Kind.Int1: B(0x26); B(1); break;
                case Kind.Int2: B(0x26); B(2); break;
                case Kind.Int4: B(0x26); B(4); break;
                case Kind.Int8: B(0x26); B(8); break;
                case Kind.Bit: B(0x68); B(1); break;
                case Kind.Real: B(0x6D); B(4); break;
                case Kind.Float: B(0x6D); B(8); break;
                case Kind.Money: B(0x6E); B(8); break;
                case Kind.DateTime: B(0x6F); B(8); break;
                // Decimal columns always take 17 bytes, while SQL Server sizes them by precision
                // as 5, 9, 13 or 17.
                case Kind.Decimal: B(0x6A); B(17); B(c.Prec); B(c.Scale); break;
                case Kind.NVarChar: B(0xE7); U16(c.Max ? 0xFFFF : Math.Min(c.Size, 4000) * 2); Bytes(Collation); break;
                case Kind.VarBinary: B(0xA5); U16(c.Max ? 0xFFFF : Math.Min(c.Size, 8000)); break;
            }
            BVarChar(c.Name);
        }
        foreach (var row in rs.Rows)
        {
            B(0xD1);
            for (int i = 0; i < rs.Cols.Count; i++) Value(rs.Cols[i], row[i]);
        }
    }

    void Value(Col c, object v)
    {
        if (v is DBNull || v == null)
        {
            if (c.Kind == Kind.NVarChar || c.Kind == Kind.VarBinary) { if (c.Max) I64(-1); else U16(0xFFFF); }
            else B(0);
            return;
        }
        switch (c.Kind)
        {
            case Kind.Int1: B(1); B((byte)Convert.ToInt64(v)); break;
            case Kind.Int2: B(2); U16((int)Convert.ToInt64(v)); break;
            case Kind.Int4: B(4); I32((int)Convert.ToInt64(v)); break;
            case Kind.Int8: B(8); I64(Convert.ToInt64(v)); break;
            case Kind.Bit: B(1); B((byte)(Convert.ToInt64(v) != 0 ? 1 : 0)); break;
            case Kind.Real: B(4); Bytes(BitConverter.GetBytes(Convert.ToSingle(v))); break;
            case Kind.Float: B(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case Kind.Money:
                long m = (long)Math.Round(Convert.ToDecimal(v) * 10000m);
                B(8); I32((int)(m >> 32)); I32((int)m); break;
            case Kind.Decimal:
                var d = Math.Round(Convert.ToDecimal(v), c.Scale);
                var bits = decimal.GetBits(d); int scale = (bits[3] >> 16) & 0xFF;
                var mag = new System.Numerics.BigInteger(Math.Abs(d) * (decimal)Math.Pow(10, c.Scale - scale) * (decimal)Math.Pow(10, scale));
                B(17); B((byte)(d < 0 ? 0 : 1));
                var mb = mag.ToByteArray(); for (int i = 0; i < 16; i++) B(i < mb.Length ? mb[i] : (byte)0);
                break;
            case Kind.DateTime:
                var t = (DateTime)v; var days = (t.Date - new DateTime(1900, 1, 1)).Days;
                B(8); I32(days); I32((int)Math.Round(t.TimeOfDay.TotalMilliseconds * 0.3)); break;
            case Kind.NVarChar: Long(Encoding.Unicode.GetBytes(v.ToString()), c.Max); break;
            case Kind.VarBinary: Long((byte[])v, c.Max); break;
        }
    }

    void Long(byte[] b, bool max)
    {
        if (!max) { U16(b.Length); Bytes(b); return; }
        I64(b.Length); if (b.Length > 0) { I32(b.Length); Bytes(b); } I32(0);
    }

    public void Send(NetworkStream s, int packetSize, byte type = 4)
    {
        var data = ms.ToArray(); int pos = 0, max = packetSize - 8; byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - pos);
            var h = new byte[8 + n];
            h[0] = type; h[1] = (byte)(pos + n >= data.Length ? 1 : 0);
            // The SPID bytes of the packet header stay 0, unlike SQL Server, which puts the
            // session id there.
            h[2] = (byte)((n + 8) >> 8); h[3] = (byte)(n + 8); h[6] = id++;
            Array.Copy(data, pos, h, 8, n); s.Write(h, 0, h.Length); pos += n;
        } while (pos < data.Length);
        ms.SetLength(0);
    }
}

/// <summary>Reads a request message (one or more packets) and the values in it.</summary>
class TdsReader
{
    public byte[] Data; public int Pos; public byte Type, Status;

    public static TdsReader Read(NetworkStream s)
    {
        var body = new MemoryStream(); byte type = 0, status = 0; bool first = true;
        var h = new byte[8];
        while (true)
        {
            if (!Fill(s, h)) return null;
            if (first) { type = h[0]; status = h[1]; first = false; }
            var p = new byte[((h[2] << 8) | h[3]) - 8];
            if (!Fill(s, p)) return null;
            body.Write(p, 0, p.Length);
            if ((h[1] & 1) != 0) break;
        }
        return new TdsReader { Data = body.ToArray(), Type = type, Status = status };
    }

    static bool Fill(NetworkStream s, byte[] b)
    {
        int got = 0;
        while (got < b.Length) { int n = s.Read(b, got, b.Length - got); if (n <= 0) return false; got += n; }
        return true;
    }

    public byte B() => Data[Pos++];
    public int U16() { int v = Data[Pos] | (Data[Pos + 1] << 8); Pos += 2; return v; }
    public int I32() { int v = BitConverter.ToInt32(Data, Pos); Pos += 4; return v; }
    public long I64() { long v = BitConverter.ToInt64(Data, Pos); Pos += 8; return v; }
    public byte[] Take(int n) { var b = new byte[n]; Array.Copy(Data, Pos, b, 0, n); Pos += n; return b; }
    public string Str(int chars) => Encoding.Unicode.GetString(Take(chars * 2));
    public string BVarChar() => Str(B());
    public string UsVarChar() => Str(U16());
    public bool More => Pos < Data.Length;

    public void SkipAllHeaders()
    {
        int total = BitConverter.ToInt32(Data, Pos);
        // The headers are skipped unread, so the transaction descriptor and request count the
        // client sends have no effect here.
        if (total >= 4 && total <= Data.Length - Pos) Pos += total;
    }

    /// <summary>Reads TYPE_INFO and then the value of an RPC parameter.</summary>
    public object TypedValue()
    {
        byte t = B();
        switch (t)
        {
            case 0x1F: return DBNull.Value;
            case 0x30: return (long)B();
            case 0x32: return (long)B();
            case 0x34: return (long)(short)U16();
            case 0x38: return (long)I32();
            case 0x7F: return I64();
            case 0x3B: { var v = BitConverter.ToSingle(Data, Pos); Pos += 4; return (double)v; }
            case 0x3E: { var v = BitConverter.ToDouble(Data, Pos); Pos += 8; return v; }
            case 0x3D: return DateTime8();
            case 0x3C: { long hi = I32(); long lo = (uint)I32(); return ((hi << 32) | lo) / 10000m; }
            case 0x7A: return I32() / 10000m;
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
                {
                    B(); int n = B(); if (n == 0) return DBNull.Value;
                    int start = Pos; Pos += n;
                    switch (t)
                    {
                        case 0x26: return n == 1 ? Data[start] : n == 2 ? BitConverter.ToInt16(Data, start) : n == 4 ? BitConverter.ToInt32(Data, start) : BitConverter.ToInt64(Data, start);
                        case 0x68: return (long)Data[start];
                        case 0x6D: return n == 4 ? BitConverter.ToSingle(Data, start) : BitConverter.ToDouble(Data, start);
                        case 0x6E: return n == 4 ? BitConverter.ToInt32(Data, start) / 10000m
                                : (((long)BitConverter.ToInt32(Data, start) << 32) | (uint)BitConverter.ToInt32(Data, start + 4)) / 10000m;
                        case 0x6F: Pos = start; if (n == 8) return DateTime8();
                            var sd = new DateTime(1900, 1, 1).AddDays(U16()).AddMinutes(U16()); return sd;
                        default: return new Guid(Data.AsSpan(start, 16)).ToString();
                    }
                }
            case 0x6A: case 0x6C:
                {
                    B(); B(); int scale = B(); int n = B(); if (n == 0) return DBNull.Value;
                    int sign = B(); var mag = new System.Numerics.BigInteger(Take(n - 1).Concat(new byte[] { 0 }).ToArray());
                    var d = (decimal)mag / (decimal)Math.Pow(10, scale); return sign == 1 ? d : -d;
                }
            case 0x28: { B(); return B3Date(); }
            case 0x29: case 0x2A: case 0x2B:
                {
                    int scale = B(); int n = B(); if (n == 0) return DBNull.Value;
                    int tlen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5; long ticks = 0;
                    for (int i = 0; i < tlen; i++) ticks |= (long)B() << (8 * i);
                    var time = TimeSpan.FromTicks(ticks * (long)Math.Pow(10, 7 - scale));
                    if (t == 0x29) return time.ToString();
                    // For datetimeoffset (0x2B), the two offset bytes are skipped, so the UTC time
                    // comes back with no offset, unlike SQL Server, which stores the offset with
                    // the value.
                    var dt = B3Date() + time; if (t == 0x2B) Pos += 2; return dt;
                }
            case 0xA5: case 0xA7: case 0xAD: case 0xAF: case 0xE7: case 0xEF:
                {
                    int max = U16(); bool chars = t != 0xA5 && t != 0xAD; if (chars) Pos += 5;
                    byte[] raw;
                    if (max == 0xFFFF)
                    {
                        long total = I64(); if (total == -1) return DBNull.Value;
                        var buf = new MemoryStream(); int chunk;
                        while ((chunk = I32()) != 0) buf.Write(Take(chunk));
                        raw = buf.ToArray();
                    }
                    else { int n = U16(); if (n == 0xFFFF) return DBNull.Value; raw = Take(n); }
                    return !chars ? raw : t == 0xE7 || t == 0xEF ? Encoding.Unicode.GetString(raw) : TdsWriter.Ansi.GetString(raw);
                }
            case 0x22: case 0x23: case 0x63:
                {
                    I32(); if (t != 0x22) Pos += 5;
                    int n = I32(); if (n == -1) return DBNull.Value; var raw = Take(n);
                    return t == 0x22 ? raw : t == 0x63 ? Encoding.Unicode.GetString(raw) : TdsWriter.Ansi.GetString(raw);
                }
            default: throw new NotSupportedException($"TDS type 0x{t:X2} is not supported by the stand-in");
        }
    }

    DateTime DateTime8() { int days = I32(); uint ticks = (uint)I32(); return new DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(ticks / 0.3)); }
    DateTime B3Date() { int d = B() | (B() << 8) | (B() << 16); return new DateTime(1, 1, 1).AddDays(d); }
}
