// Stand-in for SQL Server that hands statements to MariaDB: TDS 7.4 token writer and parameter reader.
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlTypes;
using System.Globalization;
using System.IO;
using System.Text;

// A column or parameter type as sent on the wire. Len: byte length of the N types, max bytes of
// NVARCHAR/VARBINARY (0xFFFF = MAX, sent as PLP), or the 4-byte max length of NTEXT/TEXT/IMAGE.
sealed class Col
{
    public byte Type, Prec, Scale;
    public int Len;
    public string Name = "";

    public const byte IntN = 0x26, BitN = 0x68, DecN = 0x6A, FltN = 0x6D, DateN = 0x6F, GuidN = 0x24, NVarChar = 0xE7, VarBin = 0xA5;
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

    Col(byte type, int len) { Type = type; Len = len; }

    // Maps a MariaDB result column to the SQL Server type the readers expect.
    public static Col From(DbColumn d)
    {
        var t = d.DataType;
        int size = d.ColumnSize ?? 0;
        var c = t == typeof(bool) ? new Col(BitN, 1) : t == typeof(byte) ? new Col(IntN, 1)
            : t == typeof(sbyte) || t == typeof(short) ? new Col(IntN, 2) : t == typeof(ushort) || t == typeof(int) ? new Col(IntN, 4)
            : t == typeof(uint) || t == typeof(long) ? new Col(IntN, 8) : t == typeof(float) ? new Col(FltN, 4)
            : t == typeof(double) ? new Col(FltN, 8) : t == typeof(DateTime) ? new Col(DateN, 8) : t == typeof(Guid) ? new Col(GuidN, 16)
            : t == typeof(decimal) || t == typeof(ulong) ? new Col(DecN, 17)
            : t == typeof(byte[]) ? new Col(VarBin, size > 0 && size <= 8000 ? size : 0xFFFF)
            : new Col(NVarChar, size > 0 && size <= 4000 ? size * 2 : 0xFFFF);
        c.Prec = (byte)Math.Min(38, d.NumericPrecision ?? 38);
        c.Scale = (byte)Math.Min(c.Prec, d.NumericScale ?? 0);
        c.Name = d.ColumnName.Length > 128 ? d.ColumnName[..128] : d.ColumnName;
        return c;
    }

    // The type an output parameter is sent back with, from the type the client declared.
    public Col Out() => Type switch
    {
        0x6C => new Col(DecN, 17) { Prec = Prec, Scale = Scale },
        0xEF or 0xA7 or 0xAF => new Col(NVarChar, Len == 0xFFFF || Len > 4000 ? 0xFFFF : Len * (Type == 0xEF ? 1 : 2)),
        0x63 or 0x23 => new Col(NVarChar, 0xFFFF),
        0xAD or 0x22 => new Col(VarBin, Type == 0x22 ? 0xFFFF : Len),
        0x2A or 0x28 => new Col(DateN, 8),
        _ => this,
    };

    // Reads TYPE_INFO of an RPC parameter.
    public static Col Read(BinaryReader r)
    {
        var c = new Col(r.ReadByte(), 0);
        switch (c.Type)
        {
            case IntN: case BitN: case FltN: case DateN: case GuidN: c.Len = r.ReadByte(); break;
            case DecN: case 0x6C: c.Len = r.ReadByte(); c.Prec = r.ReadByte(); c.Scale = r.ReadByte(); break;
            case NVarChar: case 0xEF: case 0xA7: case 0xAF: c.Len = r.ReadUInt16(); r.ReadBytes(5); break;
            case VarBin: case 0xAD: c.Len = r.ReadUInt16(); break;
            case 0x63: case 0x23: c.Len = r.ReadInt32(); r.ReadBytes(5); break;
            case 0x22: c.Len = r.ReadInt32(); break;
            case 0x2A: case 0x29: c.Scale = r.ReadByte(); break;
            case 0x28: break;
            default: throw new NotSupportedException($"TDS parameter type 0x{c.Type:X2} is not supported");
        }
        return c;
    }

    // Reads a parameter value of this type; null for NULL.
    public object ReadValue(BinaryReader r)
    {
        if (Type is 0x63 or 0x23 or 0x22 or NVarChar or 0xEF or 0xA7 or 0xAF or VarBin or 0xAD)
        {
            byte[] data;
            if (Type is 0x63 or 0x23 or 0x22) { int n = r.ReadInt32(); data = n < 0 ? null : r.ReadBytes(n); }
            else if (Len == 0xFFFF) data = ReadPlp(r);
            else { int n = r.ReadUInt16(); data = n == 0xFFFF ? null : r.ReadBytes(n); }
            return data == null ? null : Type is VarBin or 0xAD or 0x22 ? data
                : (Type is NVarChar or 0xEF or 0x63 ? Encoding.Unicode : Encoding.Latin1).GetString(data);
        }
        int len = r.ReadByte();
        if (len == 0) return null;
        switch (Type)
        {
            case IntN: return len == 1 ? r.ReadByte() : len == 2 ? r.ReadInt16() : len == 4 ? r.ReadInt32() : r.ReadInt64();
            case BitN: return r.ReadByte() != 0;
            case FltN: return len == 4 ? r.ReadSingle() : r.ReadDouble();
            case GuidN: return new Guid(r.ReadBytes(16));
            case DateN:
                return len == 4 ? new DateTime(1900, 1, 1).AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16())
                    : new DateTime(1900, 1, 1).AddDays(r.ReadInt32()).AddTicks(r.ReadUInt32() * 100000L / 3);
            case DecN: case 0x6C:
                bool positive = r.ReadByte() == 1;
                var m = new byte[16];
                r.Read(m, 0, len - 1);
                return new SqlDecimal(Prec, Scale, positive, BitConverter.ToInt32(m, 0), BitConverter.ToInt32(m, 4),
                    BitConverter.ToInt32(m, 8), BitConverter.ToInt32(m, 12)).Value;
            default: // DATETIME2N, DATEN, TIMEN: time in 10^-scale seconds, then days since 0001-01-01
                var b = r.ReadBytes(len);
                int tl = Type == 0x28 ? 0 : len - (Type == 0x29 ? 0 : 3);
                long time = 0;
                for (int i = tl - 1; i >= 0; i--) time = time << 8 | b[i];
                for (int i = Scale; i < 7; i++) time *= 10;
                int days = Type == 0x29 ? 0 : b[tl] | b[tl + 1] << 8 | b[tl + 2] << 16;
                return new DateTime(1, 1, 1).AddDays(days).AddTicks(time);
        }
    }

    static byte[] ReadPlp(BinaryReader r)
    {
        if (r.ReadUInt64() == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (int n; (n = r.ReadInt32()) > 0;) ms.Write(r.ReadBytes(n));
        return ms.ToArray();
    }
}

// Builds one response (a token stream); the session splits it into packets.
sealed class TdsOut
{
    readonly MemoryStream ms = new();
    readonly BinaryWriter w;
    public TdsOut() { w = new BinaryWriter(ms); }

    public long Length { get => ms.Length; set => ms.SetLength(ms.Position = value); }
    public byte[] Take() { var a = ms.ToArray(); Length = 0; return a; }
    public void Byte(int b) => w.Write((byte)b);
    public void Short(int v) => w.Write((ushort)v);
    public void Int(int v) => w.Write(v);
    public void Bytes(byte[] b) => w.Write(b);
    public void BVarChar(string s) { Byte(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    // Writes a token with a 2-byte length in front of what body writes.
    public void Token(int token, Action body)
    {
        Byte(token);
        long at = ms.Position;
        Short(0);
        body();
        long end = ms.Position;
        ms.Position = at;
        Short((int)(end - at - 2));
        ms.Position = end;
    }

    // ENVCHANGE; chars = the values are B_VARCHAR (length in characters).
    public void Env(int type, byte[] now, byte[] old, bool chars = false) => Token(0xE3, () =>
    {
        Byte(type);
        Byte(chars ? now.Length / 2 : now.Length); Bytes(now);
        Byte(chars ? old.Length / 2 : old.Length); Bytes(old);
    });

    public void Done(int token, int status, int cmd, long count) { Byte(token); Short(status); Short(cmd); w.Write(count); }

    public void Error(int number, string message) => Token(0xAA, () =>
    {
        Int(number); Byte(1); Byte(16);
        if (message.Length > 4000) message = message[..4000];
        Short(message.Length); Bytes(Encoding.Unicode.GetBytes(message));
        BVarChar("127.0.0.1"); BVarChar(""); Int(1);
    });

    public void TypeInfo(Col c)
    {
        Byte(c.Type);
        if (c.Type is Col.NVarChar or Col.VarBin) Short(c.Len); else Byte(c.Len);
        if (c.Type == Col.DecN) { Byte(c.Prec); Byte(c.Scale); }
        if (c.Type == Col.NVarChar) Bytes(Col.Collation);
    }

    public void ColMetaData(List<Col> cols)
    {
        Byte(0x81); Short(cols.Count);
        foreach (var c in cols) { Int(0); Short(1); TypeInfo(c); BVarChar(c.Name); } // always nullable: the N types carry a length
    }

    public void Row(List<Col> cols, object[] values) => Whole(() =>
    {
        Byte(0xD1);
        for (int i = 0; i < cols.Count; i++) Value(cols[i], values[i]);
    });

    public void ReturnValue(int ordinal, string name, Col c, object v) => Whole(() =>
    {
        Byte(0xAC); Short(ordinal); BVarChar(name); Byte(1); Int(0); Short(1); TypeInfo(c); Value(c, v);
    });

    // Writes a whole token or, when a value does not convert, nothing.
    void Whole(Action body)
    {
        long at = Length;
        try { body(); } catch { Length = at; throw; }
    }

    public void Value(Col c, object v)
    {
        if (v is DBNull) v = null;
        if (v is DateTime d && d.Year < 1753) v = null;
        switch (c.Type)
        {
            case Col.NVarChar:
                Var(c, v == null ? null : Encoding.Unicode.GetBytes(v is byte[] b ? Encoding.UTF8.GetString(b) : Convert.ToString(v, CultureInfo.InvariantCulture)));
                return;
            case Col.VarBin:
                Var(c, v == null ? null : v as byte[] ?? Encoding.UTF8.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture)));
                return;
        }
        if (v == null) { Byte(0); return; }
        switch (c.Type)
        {
            case Col.IntN:
                Byte(c.Len);
                long n = Convert.ToInt64(v);
                for (int i = 0; i < c.Len; i++) Byte((int)(n >> 8 * i));
                break;
            case Col.BitN: Byte(1); Byte(Convert.ToBoolean(v) ? 1 : 0); break;
            case Col.FltN:
                Byte(c.Len);
                if (c.Len == 4) w.Write(Convert.ToSingle(v)); else w.Write(Convert.ToDouble(v));
                break;
            case Col.DateN:
                var t = Convert.ToDateTime(v);
                long ticks = (long)Math.Round(t.TimeOfDay.Ticks * 3 / 100000.0);
                Byte(8); Int((t.Date - new DateTime(1900, 1, 1)).Days + (int)(ticks / 25920000)); Int((int)(ticks % 25920000));
                break;
            case Col.GuidN: Byte(16); Bytes(((v as Guid?) ?? Guid.Parse(Convert.ToString(v))).ToByteArray()); break;
            default:
                var s = SqlDecimal.ConvertToPrecScale(new SqlDecimal(Convert.ToDecimal(v)), c.Prec, c.Scale);
                Byte(17); Byte(s.IsPositive ? 1 : 0);
                foreach (int x in s.Data) Int(x);
                break;
        }
    }

    void Var(Col c, byte[] data)
    {
        if (c.Len != 0xFFFF) { Short(data?.Length ?? 0xFFFF); if (data != null) Bytes(data); return; }
        if (data == null) { w.Write(ulong.MaxValue); return; }
        w.Write((long)data.Length);
        if (data.Length > 0) { Int(data.Length); Bytes(data); }
        Int(0);
    }
}
