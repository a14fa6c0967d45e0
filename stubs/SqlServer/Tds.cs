// Part of the SQL Server stand-in (see Program.cs): TDS packets, tokens and the data types
// the program's SqlClient sends and reads.
using System;
using System.Collections.Generic;
using System.Data.SqlTypes;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>A TDS type as it appears in TYPE_INFO.</summary>
    public class TdsType
    {
        /// <summary>
        /// Every type starts with the fixed collation below, and only the character types that
        /// ReadTypeInfo parses replace it with the client's five bytes, whereas SQL Server keeps
        /// each column's own collation.
        /// </summary>
        public byte Id; public int Len; public byte Prec, Scale; public byte[] Collation = Tds.Collation;
        public Tvp Table;   // 0xF3: a table-valued parameter's type name and columns
        public TdsType(byte id, int len = 0, byte prec = 0, byte scale = 0) { Id = id; Len = len; Prec = prec; Scale = scale; }
        public bool IsLongLen => Id == 0xA7 || Id == 0xAF || Id == 0xE7 || Id == 0xEF || Id == 0xA5 || Id == 0xAD;
        public bool Plp => (IsLongLen && Len == 0xFFFF) || Id == 0xF1;
        public bool IsUnicode => Id == 0xE7 || Id == 0xEF || Id == 0x63 || Id == 0xF1;
        public bool IsChar => Id == 0xA7 || Id == 0xAF || Id == 0x23;
        public static int FixedLen(byte id)
        {
            switch (id)
            {
                case 0x1F: return 0; case 0x30: case 0x32: return 1; case 0x34: return 2;
                case 0x38: case 0x3B: case 0x3A: case 0x7A: return 4;
                case 0x7F: case 0x3E: case 0x3D: case 0x3C: return 8;
                default: return -1;
            }
        }
    }

    /// <summary>A table-valued parameter (TDS type 0xF3): type name, columns, rows.</summary>
    public class Tvp
    {
        public string TypeName; public List<string> Names = new List<string>(); public List<TdsType> Types = new List<TdsType>();
        public List<bool> Default = new List<bool>(); public List<object[]> Rows = new List<object[]>();

        public static Tvp ReadMetadata(BinaryReader r)
        {
            var v = new Tvp();
            Tds.ReadBVarchar(r); Tds.ReadBVarchar(r); v.TypeName = Tds.ReadBVarchar(r);   // database, schema, type
            int n = r.ReadUInt16();
            for (int i = 0; i < n && n != 0xFFFF; i++)
            {
                r.ReadUInt32(); int flags = r.ReadUInt16();
                v.Types.Add(Tds.ReadTypeInfo(r)); v.Names.Add(Tds.ReadBVarchar(r)); v.Default.Add((flags & 0x200) != 0);
            }
            for (byte tok = r.ReadByte(); tok != 0; tok = r.ReadByte())   // order/unique and column-ordering hints
            {
                int k = r.ReadUInt16();
                r.ReadBytes(k * (tok == 0x10 ? 3 : 2));
            }
            return v;
        }

        public Tvp ReadRows(BinaryReader r)
        {
            while (r.ReadByte() == 0x01)
                Rows.Add(Types.Select((t, i) => Default[i] ? DBNull.Value : Tds.ReadValue(r, t)).ToArray());
            return this;
        }
    }

    public static class Tds
    {
        // SQL_Latin1_General_CP1_CI_AS: LCID 0x0409, case-insensitive, code page 1252.
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
        public static readonly Encoding Ansi = Encoding.GetEncoding(1252);
        static readonly DateTime Base1900 = new DateTime(1900, 1, 1);

        public static TdsType ReadTypeInfo(BinaryReader r)
        {
            byte id = r.ReadByte();
            var t = new TdsType(id);
            if (TdsType.FixedLen(id) >= 0) { t.Len = TdsType.FixedLen(id); return t; }
            switch (id)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: t.Len = r.ReadByte(); break;
                case 0x6A: case 0x6C: t.Len = r.ReadByte(); t.Prec = r.ReadByte(); t.Scale = r.ReadByte(); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: t.Scale = r.ReadByte(); break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: t.Len = r.ReadUInt16(); t.Collation = r.ReadBytes(5); break;
                case 0xA5: case 0xAD: t.Len = r.ReadUInt16(); break;
                case 0x23: case 0x63: t.Len = r.ReadInt32(); t.Collation = r.ReadBytes(5); break;
                case 0x22: t.Len = r.ReadInt32(); break;
                case 0xF1: if (r.ReadByte() == 1) { ReadBVarchar(r); ReadBVarchar(r); ReadUsVarchar(r); } break;
                case 0xF3: t.Table = Tvp.ReadMetadata(r); break;
                // Any type id outside these cases throws NotSupportedException, whereas SQL Server
                // accepts further TDS parameter types such as sql_variant and CLR user-defined
                // types.
                default: throw new NotSupportedException("TDS type 0x" + id.ToString("X2") + " is not supported");
            }
            return t;
        }

        public static string ReadBVarchar(BinaryReader r) => Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
        public static string ReadUsVarchar(BinaryReader r) => Encoding.Unicode.GetString(r.ReadBytes(r.ReadUInt16() * 2));

        static byte[] ReadPlp(BinaryReader r)
        {
            ulong total = r.ReadUInt64();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            for (uint n = r.ReadUInt32(); n != 0; n = r.ReadUInt32()) ms.Write(r.ReadBytes((int)n), 0, (int)n);
            return ms.ToArray();
        }

        /// <summary>Reads one value (RPC parameter or bulk-load row) of type t; DBNull for NULL.</summary>
        public static object ReadValue(BinaryReader r, TdsType t, bool inRow = false)
        {
            if (t.Id == 0xF3) return t.Table.ReadRows(r);
            int fixedLen = TdsType.FixedLen(t.Id);
            byte[] b;
            if (fixedLen >= 0) { if (t.Id == 0x1F) return DBNull.Value; b = r.ReadBytes(fixedLen); }
            else if (t.Plp) b = ReadPlp(r);
            else if (t.IsLongLen) { int n = r.ReadUInt16(); b = n == 0xFFFF ? null : r.ReadBytes(n); }
            else if (t.Id == 0x23 || t.Id == 0x63 || t.Id == 0x22)
            {
                if (inRow) { int p = r.ReadByte(); if (p == 0) return DBNull.Value; r.ReadBytes(p + 8); }
                int n = r.ReadInt32(); b = n == -1 ? null : r.ReadBytes(n);
            }
            else { int n = r.ReadByte(); b = n == 0 ? null : r.ReadBytes(n); }
            if (b == null) return DBNull.Value;
            switch (t.Id)
            {
                case 0x30: return b[0];
                case 0x32: case 0x68: return b[0] != 0;
                case 0x34: return BitConverter.ToInt16(b, 0);
                case 0x38: return BitConverter.ToInt32(b, 0);
                case 0x7F: return BitConverter.ToInt64(b, 0);
                case 0x26: return b.Length == 1 ? (object)b[0] : b.Length == 2 ? (object)BitConverter.ToInt16(b, 0) : b.Length == 4 ? (object)BitConverter.ToInt32(b, 0) : BitConverter.ToInt64(b, 0);
                case 0x3B: return BitConverter.ToSingle(b, 0);
                case 0x3E: return BitConverter.ToDouble(b, 0);
                case 0x6D: return b.Length == 4 ? (object)BitConverter.ToSingle(b, 0) : BitConverter.ToDouble(b, 0);
                case 0x3C: case 0x7A: case 0x6E:
                    long m = b.Length == 4 ? BitConverter.ToInt32(b, 0) : ((long)BitConverter.ToInt32(b, 0) << 32) | BitConverter.ToUInt32(b, 4);
                    return m / 10000m;
                case 0x3D: case 0x3A: case 0x6F:
                    if (b.Length == 4) return Base1900.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2));
                    return Base1900.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0));
                case 0x6A: case 0x6C:
                    var bits = new int[4];
                    for (int i = 0; i < (b.Length - 1) / 4; i++) bits[i] = BitConverter.ToInt32(b, 1 + 4 * i);
                    return new SqlDecimal(t.Prec, t.Scale, b[0] == 1, bits).Value;
                case 0x28: return DateTime.MinValue.AddDays(b[0] | b[1] << 8 | b[2] << 16);
                case 0x29: return new DateTime(TimeTicks(b, 0, b.Length, t.Scale));
                case 0x2A: case 0x2B:
                    int tl = b.Length - (t.Id == 0x2B ? 5 : 3);
                    var dt = DateTime.MinValue.AddDays(b[tl] | b[tl + 1] << 8 | b[tl + 2] << 16).AddTicks(TimeTicks(b, 0, tl, t.Scale));
                    return t.Id == 0x2B ? dt.AddMinutes(BitConverter.ToInt16(b, tl + 3)) : dt;
                case 0x24: return new Guid(b);
                case 0xA5: case 0xAD: case 0x22: return b;
                default: return (t.IsUnicode ? Encoding.Unicode : Ansi).GetString(b);
            }
        }

        static long TimeTicks(byte[] b, int off, int n, int scale)
        {
            long v = 0;
            for (int i = n - 1; i >= 0; i--) v = (v << 8) | b[off + i];
            for (int s = scale; s < 7; s++) v *= 10;
            return v;
        }

        /// <summary>The TDS type a MariaDB result column is sent as.</summary>
        public static TdsType ForColumn(Type clr, string dbType, long size, int prec, int scale)
        {
            dbType = (dbType ?? "").ToUpperInvariant();
            if (clr == typeof(int) || clr == typeof(ushort)) return new TdsType(0x26, 4);
            if (clr == typeof(long) || clr == typeof(uint) || (clr == typeof(ulong) && dbType != "BIT")) return new TdsType(0x26, 8);
            if (clr == typeof(short) || clr == typeof(sbyte)) return new TdsType(0x26, 2);
            if (clr == typeof(byte)) return new TdsType(0x26, 1);
            if (clr == typeof(bool) || clr == typeof(ulong)) return new TdsType(0x68, 1);
            if (clr == typeof(decimal)) return prec > 38 || prec < 1 ? new TdsType(0x6A, 17, 38, (byte)Math.Min(Math.Max(scale, 0), 10)) : new TdsType(0x6A, 17, (byte)prec, (byte)Math.Min(scale, prec));
            if (clr == typeof(double)) return new TdsType(0x6D, 8);
            if (clr == typeof(float)) return new TdsType(0x6D, 4);
            if (clr == typeof(DateTime)) return dbType == "DATE" || dbType == "NEWDATE" ? new TdsType(0x28) : new TdsType(0x6F, 8);
            if (clr == typeof(byte[])) return new TdsType(0xA5, size > 0 && size <= 8000 ? (int)size : 0xFFFF);
            return new TdsType(0xE7, size > 0 && size <= 4000 ? (int)size * 2 : 0xFFFF);
        }

        public static void WriteTypeInfo(TdsWriter w, TdsType t)
        {
            w.Byte(t.Id);
            if (TdsType.FixedLen(t.Id) >= 0) return;
            switch (t.Id)
            {
                case 0x6A: case 0x6C: w.Byte((byte)t.Len); w.Byte(t.Prec); w.Byte(t.Scale); break;
                case 0x28: break;
                case 0x29: case 0x2A: case 0x2B: w.Byte(t.Scale); break;
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: w.UShort(t.Len); w.Bytes(t.Collation); break;
                case 0xA5: case 0xAD: w.UShort(t.Len); break;
                case 0xF1: w.Byte(0); break;
                default: w.Byte((byte)t.Len); break;
            }
        }

        /// <summary>Writes value v (any CLR value MariaDB or a CLR procedure gives) as type t.</summary>
        public static void WriteValue(TdsWriter w, TdsType t, object v)
        {
            bool isNull = v == null || v is DBNull || (v is INullable n && n.IsNull);
            if (t.Plp)
            {
                if (isNull) { w.ULong(ulong.MaxValue); return; }
                byte[] data = ToBytes(t, v);
                w.ULong((ulong)data.Length);
                if (data.Length > 0) { w.UInt((uint)data.Length); w.Bytes(data); }
                w.UInt(0);
                return;
            }
            if (t.IsLongLen)
            {
                if (isNull) { w.UShort(0xFFFF); return; }
                byte[] data = ToBytes(t, v);
                if (data.Length > t.Len) Array.Resize(ref data, t.Len);
                if (t.Id == 0xAF || t.Id == 0xEF || t.Id == 0xAD) { int l = data.Length; Array.Resize(ref data, t.Len); for (int i = l; i < data.Length; i++) data[i] = t.Id == 0xAD ? (byte)0 : (byte)(t.Id == 0xEF && i % 2 == 1 ? 0 : 32); }
                w.UShort(data.Length); w.Bytes(data);
                return;
            }
            if (isNull) { w.Byte(0); return; }
            if (v is INullable) v = v.GetType().GetProperty("Value").GetValue(v, null);
            switch (t.Id)
            {
                case 0x26:
                    w.Byte((byte)t.Len);
                    long l = Convert.ToInt64(v);
                    if (t.Len == 1) w.Byte((byte)l); else if (t.Len == 2) w.UShort((ushort)(short)l); else if (t.Len == 4) w.Int((int)l); else w.Long(l);
                    break;
                case 0x68: w.Byte(1); w.Byte(Convert.ToBoolean(v is string s ? (object)(s == "1" || s.Equals("true", StringComparison.OrdinalIgnoreCase)) : Convert.ToInt64(v is bool bb ? (bb ? 1 : 0) : v) != 0) ? (byte)1 : (byte)0); break;
                case 0x6D:
                    if (t.Len == 4) { w.Byte(4); w.Bytes(BitConverter.GetBytes(Convert.ToSingle(v))); }
                    else { w.Byte(8); w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); }
                    break;
                case 0x6E:
                    long money = (long)Math.Round(Convert.ToDecimal(v) * 10000m);
                    if (t.Len == 4) { w.Byte(4); w.Int((int)money); } else { w.Byte(8); w.Int((int)(money >> 32)); w.Int((int)money); }
                    break;
                case 0x6A: case 0x6C:
                    var d = SqlDecimal.ConvertToPrecScale(new SqlDecimal(Convert.ToDecimal(v)), t.Prec, t.Scale);
                    w.Byte(17); w.Byte(d.IsPositive ? (byte)1 : (byte)0);
                    foreach (int x in d.Data) w.Int(x);
                    break;
                case 0x6F:
                    var dt = ToDate(v);
                    if (t.Len == 4) { w.Byte(4); w.UShort((int)(dt.Date - Base1900).TotalDays); w.UShort((int)dt.TimeOfDay.TotalMinutes); break; }
                    w.Byte(8); w.Int((int)(dt.Date - Base1900).TotalDays); w.UInt((uint)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3));
                    break;
                case 0x28:
                    int days = (int)(ToDate(v).Date - DateTime.MinValue).TotalDays;
                    w.Byte(3); w.Byte((byte)days); w.Byte((byte)(days >> 8)); w.Byte((byte)(days >> 16));
                    break;
                case 0x24: w.Byte(16); w.Bytes(v is Guid g ? g.ToByteArray() : new Guid(v.ToString()).ToByteArray()); break;
                // ReadValue decodes the time, datetime2 and datetimeoffset ids (0x29 to 0x2B), but
                // sending them lands here and throws, whereas SQL Server returns those types in
                // results.
                default: throw new NotSupportedException("cannot send TDS type 0x" + t.Id.ToString("X2"));
            }
        }

        static DateTime ToDate(object v) => v is DateTime dt ? dt : v is DateTimeOffset o ? o.DateTime : v is TimeSpan ts ? new DateTime(1900, 1, 1).Add(ts) : Convert.ToDateTime(v);

        static byte[] ToBytes(TdsType t, object v)
        {
            if (t.Id == 0xA5 || t.Id == 0xAD) return v is byte[] b ? b : Encoding.UTF8.GetBytes(Convert.ToString(v));
            string s = v is byte[] raw ? Encoding.UTF8.GetString(raw) : v is DateTime dt ? dt.ToString("yyyy-MM-dd HH:mm:ss.fff") : v is SqlXml x ? x.Value : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
            return (t.IsUnicode ? Encoding.Unicode : Ansi).GetBytes(s);
        }
    }

    /// <summary>Builds a response and sends it in packets of the negotiated size.</summary>
    public class TdsWriter
    {
        readonly MemoryStream ms = new MemoryStream();
        public void Byte(byte b) => ms.WriteByte(b);
        public void Bytes(byte[] b) => ms.Write(b, 0, b.Length);
        public void UShort(int v) { ms.WriteByte((byte)v); ms.WriteByte((byte)(v >> 8)); }
        public void Int(int v) => Bytes(BitConverter.GetBytes(v));
        public void UInt(uint v) => Bytes(BitConverter.GetBytes(v));
        public void Long(long v) => Bytes(BitConverter.GetBytes(v));
        public void ULong(ulong v) => Bytes(BitConverter.GetBytes(v));
        public void BVarchar(string s) { s = s ?? ""; if (s.Length > 255) s = s.Substring(0, 255); Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void UsVarchar(string s) { s = s ?? ""; if (s.Length > 65535) s = s.Substring(0, 65535); UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public long Length => ms.Length;
        public byte[] ToArray() => ms.ToArray();

        // Token helpers
        public void Done(byte token, int status, int curCmd, long count)
        { Byte(token); UShort(status); UShort(curCmd); Long(count); }

        public void Message(bool error, int number, byte cls, string text, string proc = "")
        {
            var body = new TdsWriter();
            // The state byte and the trailing line number are always 1 in this stub, whereas SQL
            // Server sends the error's actual state and the line of the batch or procedure that
            // raised it.
            body.Int(number); body.Byte(1); body.Byte(cls); body.UsVarchar(text); body.BVarchar(Program.ServerName); body.BVarchar(proc); body.Int(1);
            Byte(error ? (byte)0xAA : (byte)0xAB); UShort((int)body.Length); Bytes(body.ToArray());
        }

        public void EnvChange(byte type, byte[] newValue, byte[] oldValue)
        {
            Byte(0xE3); UShort(3 + newValue.Length + oldValue.Length); Byte(type);
            Byte((byte)newValue.Length); Bytes(newValue); Byte((byte)oldValue.Length); Bytes(oldValue);
        }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            var body = new TdsWriter(); body.Byte(type); body.BVarchar(newValue); body.BVarchar(oldValue);
            Byte(0xE3); UShort((int)body.Length); Bytes(body.ToArray());
        }

        public void Send(NetworkStream s, byte type, int packetSize)
        {
            byte[] data = ms.ToArray();
            if (Environment.GetEnvironmentVariable("TDS_DEBUG") != null) Console.WriteLine("OUT " + BitConverter.ToString(data));
            int max = packetSize - 8, off = 0, id = 1;
            do
            {
                int n = Math.Min(max, data.Length - off);
                // Bytes 4 and 5 (SPID) are always zero in this stub, whereas SQL Server puts the
                // session's process id in every packet header it sends.
                var hdr = new byte[] { type, (byte)(off + n >= data.Length ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), 0, 0, (byte)id++, 0 };
                s.Write(hdr, 0, 8); s.Write(data, off, n);
                off += n;
            } while (off < data.Length);
            ms.SetLength(0);
        }
    }

    /// <summary>Reads whole TDS messages (all packets up to end-of-message).</summary>
    public class TdsReader
    {
        readonly NetworkStream s;
        public TdsReader(NetworkStream s) { this.s = s; }
        public byte Type; public bool Reset;

        void Fill(byte[] b, int n) { int o = 0; while (o < n) { int k = s.Read(b, o, n - o); if (k <= 0) throw new EndOfStreamException(); o += k; } }

        public byte[] ReadMessage()
        {
            var ms = new MemoryStream(); var hdr = new byte[8]; Reset = false;
            while (true)
            {
                Fill(hdr, 8);
                Type = hdr[0];
                if ((hdr[1] & 0x18) != 0) Reset = true;
                int len = (hdr[2] << 8 | hdr[3]) - 8;
                var body = new byte[len]; Fill(body, len); ms.Write(body, 0, len);
                if ((hdr[1] & 1) != 0) return ms.ToArray();
            }
        }
    }
}
