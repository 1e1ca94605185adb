// Part of the SQL Server stand-in: the TDS 7.x wire protocol (packets, tokens, type info and values)
// that SQL Server speaks to System.Data.SqlClient.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>
    /// Packets, tokens and values follow the TDS layout that SqlClient parses, but some fields that
    /// SQL Server fills from its session go out fixed here: every packet header leaves the SPID and
    /// window bytes at zero, where SQL Server puts the session's SPID.
    /// </summary>
    static class PacketType
    {
        public const byte SqlBatch = 1, Rpc = 3, Reply = 4, Attention = 6, BulkLoad = 7, TransactionManager = 14, Login7 = 16, PreLogin = 18;
    }

    /// <summary>Reads and writes TDS messages (one or more packets) on the client's socket.</summary>
    sealed class TdsChannel
    {
        readonly Stream _s;
        public int PacketSize = 4096;
        public TdsChannel(Stream s) { _s = s; }

        void ReadExact(byte[] buf, int n)
        {
            int got = 0;
            while (got < n)
            {
                int r = _s.Read(buf, got, n - got);
                if (r <= 0) throw new EndOfStreamException();
                got += r;
            }
        }

        /// <summary>Reads one whole message; returns its packet type.</summary>
        public byte Read(out byte[] payload, out byte status)
        {
            var ms = new MemoryStream();
            var head = new byte[8];
            byte type, last;
            status = 0;
            do
            {
                ReadExact(head, 8);
                type = head[0];
                last = head[1];
                status |= last;           // the reset flags come with the first packet, end-of-message with the last
                int len = (head[2] << 8) | head[3];
                var body = new byte[len - 8];
                ReadExact(body, body.Length);
                ms.Write(body, 0, body.Length);
            } while ((last & 1) == 0);
            payload = ms.ToArray();
            return type;
        }

        public void Send(byte[] data, byte type = PacketType.Reply)
        {
            int max = PacketSize - 8, off = 0;
            byte id = 1;
            do
            {
                int n = Math.Min(max, data.Length - off);
                bool last = off + n >= data.Length;
                var pkt = new byte[n + 8];
                pkt[0] = type; pkt[1] = (byte)(last ? 1 : 0);
                pkt[2] = (byte)((n + 8) >> 8); pkt[3] = (byte)(n + 8);
                pkt[6] = id++;
                Buffer.BlockCopy(data, off, pkt, 8, n);
                _s.Write(pkt, 0, pkt.Length);
                off += n;
            } while (off < data.Length);
            _s.Flush();
        }
    }

    static class TdsType
    {
        public const byte Null = 0x1F, Int1 = 0x30, Bit = 0x32, Int2 = 0x34, Int4 = 0x38, Int8 = 0x7F, Flt4 = 0x3B, Flt8 = 0x3E,
            DateTime = 0x3D, DateTim4 = 0x3A, Money = 0x3C, Money4 = 0x7A,
            IntN = 0x26, BitN = 0x68, FltN = 0x6D, MoneyN = 0x6E, DateTimN = 0x6F, Guid = 0x24,
            DecimalN = 0x6A, NumericN = 0x6C, DateN = 0x28, TimeN = 0x29, DateTime2N = 0x2A, DateTimeOffsetN = 0x2B,
            BigVarBinary = 0xA5, BigBinary = 0xAD, BigVarChar = 0xA7, BigChar = 0xAF, NVarChar = 0xE7, NChar = 0xEF,
            Text = 0x23, NText = 0x63, Image = 0x22;
    }

    /// <summary>A column, parameter or value type as TDS describes it (TYPE_INFO).</summary>
    sealed class TypeInfo
    {
        public string Name = "";
        public byte Type;
        public int MaxLen;
        public byte Prec, Scale;
        public byte[] Collation;
        public ushort Flags = 0x0009;                 // nullable, updateable unknown
        public int UserType;                          // 80: timestamp (rowversion), which SqlClient reads as SqlDbType.Timestamp
        public byte TableNum;                         // browse mode (KeyInfo): 1-based table of the column
        public bool IsKey;
        public string BaseColumn;
        public bool Plp => MaxLen == 0xFFFF && (Type == TdsType.NVarChar || Type == TdsType.BigVarChar || Type == TdsType.BigVarBinary);

        public static readonly byte[] DefaultCollation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        public static TypeInfo Read(BinaryReader r)
        {
            var t = new TypeInfo { Type = r.ReadByte() };
            switch (t.Type)
            {
                case TdsType.Null: break;
                case TdsType.Int1: case TdsType.Bit: t.MaxLen = 1; break;
                case TdsType.Int2: t.MaxLen = 2; break;
                case TdsType.Int4: case TdsType.Flt4: case TdsType.DateTim4: case TdsType.Money4: t.MaxLen = 4; break;
                case TdsType.Int8: case TdsType.Flt8: case TdsType.DateTime: case TdsType.Money: t.MaxLen = 8; break;
                case TdsType.IntN: case TdsType.BitN: case TdsType.FltN: case TdsType.MoneyN: case TdsType.DateTimN: case TdsType.Guid:
                    t.MaxLen = r.ReadByte(); break;
                case TdsType.DecimalN: case TdsType.NumericN:
                    t.MaxLen = r.ReadByte(); t.Prec = r.ReadByte(); t.Scale = r.ReadByte(); break;
                case TdsType.DateN: t.MaxLen = 3; break;
                case TdsType.TimeN: case TdsType.DateTime2N: case TdsType.DateTimeOffsetN: t.Scale = r.ReadByte(); break;
                case TdsType.BigVarBinary: case TdsType.BigBinary: t.MaxLen = r.ReadUInt16(); break;
                case TdsType.BigVarChar: case TdsType.BigChar: case TdsType.NVarChar: case TdsType.NChar:
                    t.MaxLen = r.ReadUInt16(); t.Collation = r.ReadBytes(5); break;
                case TdsType.Text: case TdsType.NText: t.MaxLen = r.ReadInt32(); t.Collation = r.ReadBytes(5); break;
                case TdsType.Image: t.MaxLen = r.ReadInt32(); break;
                default: throw new TdsException(8009, $"The incoming tabular data stream (TDS) has an unsupported data type 0x{t.Type:X2}.");
            }
            return t;
        }

        public void Write(BinaryWriter w)
        {
            w.Write(Type);
            // Text, NText and Image get only their type byte here, while SQL Server's TYPE_INFO
            // for them also carries the length, collation and table name.
            switch (Type)
            {
                case TdsType.IntN: case TdsType.BitN: case TdsType.FltN: case TdsType.MoneyN: case TdsType.DateTimN: case TdsType.Guid:
                    w.Write((byte)MaxLen); break;
                // The length is always 17 here, and WriteValue always sends 17 bytes, whatever the
                // precision; SQL Server sizes a decimal by its precision, for example 5 bytes for
                // decimal(9,2).
                case TdsType.DecimalN: case TdsType.NumericN: w.Write((byte)17); w.Write(Prec); w.Write(Scale); break;
                case TdsType.TimeN: case TdsType.DateTime2N: case TdsType.DateTimeOffsetN: w.Write(Scale); break;
                case TdsType.BigVarBinary: case TdsType.BigBinary: w.Write((ushort)MaxLen); break;
                case TdsType.BigVarChar: case TdsType.BigChar: case TdsType.NVarChar: case TdsType.NChar:
                    w.Write((ushort)MaxLen); w.Write(Collation ?? DefaultCollation); break;
            }
        }

        static readonly DateTime Base1900 = new DateTime(1900, 1, 1);

        static byte[] ReadPlp(BinaryReader r)
        {
            ulong total = r.ReadUInt64();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            for (uint n; (n = r.ReadUInt32()) != 0;) ms.Write(r.ReadBytes((int)n));
            return ms.ToArray();
        }

        static decimal ReadDecimal(BinaryReader r, int len, byte scale)
        {
            bool pos = r.ReadByte() == 1;
            var mag = new BigInteger(r.ReadBytes(len - 1), isUnsigned: true, isBigEndian: false);
            var d = (decimal)mag / (decimal)BigInteger.Pow(10, scale);
            return pos ? d : -d;
        }

        static TimeSpan ReadTime(BinaryReader r, int bytes, byte scale)
        {
            ulong v = 0;
            for (int i = 0; i < bytes; i++) v |= (ulong)r.ReadByte() << (8 * i);
            for (int i = scale; i < 7; i++) v *= 10;
            return new TimeSpan((long)v);
        }

        static DateTime ReadDate(BinaryReader r)
        {
            int days = r.ReadByte() | (r.ReadByte() << 8) | (r.ReadByte() << 16);
            return DateTime.MinValue.AddDays(days);
        }

        static int TimeBytes(byte scale) => scale <= 2 ? 3 : scale <= 4 ? 4 : 5;

        /// <summary>Reads a value of this type; DBNull for NULL.</summary>
        public object ReadValue(BinaryReader r)
        {
            int len;
            switch (Type)
            {
                case TdsType.Null: return DBNull.Value;
                case TdsType.Int1: return (int)r.ReadByte();
                case TdsType.Bit: return r.ReadByte() != 0;
                case TdsType.Int2: return (int)r.ReadInt16();
                case TdsType.Int4: return r.ReadInt32();
                case TdsType.Int8: return r.ReadInt64();
                case TdsType.Flt4: return (double)r.ReadSingle();
                case TdsType.Flt8: return r.ReadDouble();
                case TdsType.DateTime: return ReadFixed(r, TdsType.DateTimN, 8);
                case TdsType.DateTim4: return ReadFixed(r, TdsType.DateTimN, 4);
                case TdsType.Money: return ReadFixed(r, TdsType.MoneyN, 8);
                case TdsType.Money4: return ReadFixed(r, TdsType.MoneyN, 4);
                case TdsType.IntN: case TdsType.BitN: case TdsType.FltN: case TdsType.MoneyN: case TdsType.DateTimN: case TdsType.Guid:
                    len = r.ReadByte();
                    return len == 0 ? DBNull.Value : ReadFixed(r, Type, len);
                case TdsType.DecimalN: case TdsType.NumericN:
                    len = r.ReadByte();
                    return len == 0 ? DBNull.Value : ReadDecimal(r, len, Scale);
                case TdsType.DateN:
                    return r.ReadByte() == 0 ? DBNull.Value : ReadDate(r);
                case TdsType.TimeN:
                    return r.ReadByte() == 0 ? DBNull.Value : ReadTime(r, TimeBytes(Scale), Scale);
                case TdsType.DateTime2N:
                    if (r.ReadByte() == 0) return DBNull.Value;
                    { var t = ReadTime(r, TimeBytes(Scale), Scale); return ReadDate(r).Add(t); }
                case TdsType.DateTimeOffsetN:
                    if (r.ReadByte() == 0) return DBNull.Value;
                    { var t = ReadTime(r, TimeBytes(Scale), Scale); var d = ReadDate(r).Add(t); short off = r.ReadInt16(); return new DateTimeOffset(d.AddMinutes(off), TimeSpan.FromMinutes(off)); }
            }
            byte[] bytes;
            if (Plp) bytes = ReadPlp(r);
            else if (Type == TdsType.Text || Type == TdsType.NText || Type == TdsType.Image) { int n = r.ReadInt32(); bytes = n == -1 ? null : r.ReadBytes(n); }
            else { int n = r.ReadUInt16(); bytes = n == 0xFFFF ? null : r.ReadBytes(n); }
            if (bytes == null) return DBNull.Value;
            switch (Type)
            {
                case TdsType.NVarChar: case TdsType.NChar: case TdsType.NText: return Encoding.Unicode.GetString(bytes);
                // Char types are decoded as Latin-1 whatever Collation holds, and WriteValue
                // encodes them the same way; SQL Server uses the code page of the value's
                // collation.
                case TdsType.BigVarChar: case TdsType.BigChar: case TdsType.Text: return Encoding.Latin1.GetString(bytes);
                default: return bytes;
            }
        }

        static object ReadFixed(BinaryReader r, byte type, int len)
        {
            switch (type)
            {
                case TdsType.IntN:
                    return len == 1 ? r.ReadByte() : len == 2 ? r.ReadInt16() : len == 4 ? r.ReadInt32() : (object)r.ReadInt64();
                case TdsType.BitN: return r.ReadByte() != 0;
                case TdsType.FltN: return len == 4 ? r.ReadSingle() : (object)r.ReadDouble();
                case TdsType.Guid: return new Guid(r.ReadBytes(16));
                case TdsType.MoneyN:
                    if (len == 4) return r.ReadInt32() / 10000m;
                    { long hi = r.ReadInt32(); uint lo = r.ReadUInt32(); return ((hi << 32) | lo) / 10000m; }
                default: // DateTimN
                    if (len == 4) { int d = r.ReadUInt16(); int m = r.ReadUInt16(); return Base1900.AddDays(d).AddMinutes(m); }
                    // datetime counts 1/300 s; to the millisecond, as datetime columns keep it here (timestamp(3)), so that a value
                    // read back and sent again (a concurrency check) still equals the stored one
                    { int d = r.ReadInt32(); uint t = r.ReadUInt32(); return Base1900.AddDays(d).AddMilliseconds(Math.Round(t * 1000.0 / 300.0)); }
            }
        }

        static void WritePlp(BinaryWriter w, byte[] b)
        {
            w.Write((ulong)b.Length);
            if (b.Length > 0) { w.Write(b.Length); w.Write(b); }
            w.Write(0);
        }

        /// <summary>Writes a value of this type (ROW token or RETURNVALUE).</summary>
        public void WriteValue(BinaryWriter w, object v)
        {
            bool isNull = v == null || v is DBNull;
            switch (Type)
            {
                case TdsType.IntN:
                    if (isNull) { w.Write((byte)0); return; }
                    w.Write((byte)MaxLen);
                    long l = Convert.ToInt64(v);
                    if (MaxLen == 1) w.Write((byte)l); else if (MaxLen == 2) w.Write((short)l); else if (MaxLen == 4) w.Write((int)l); else w.Write(l);
                    return;
                case TdsType.BitN:
                    if (isNull) { w.Write((byte)0); return; }
                    w.Write((byte)1); w.Write((byte)(Convert.ToBoolean(v) ? 1 : 0)); return;
                case TdsType.FltN:
                    if (isNull) { w.Write((byte)0); return; }
                    w.Write((byte)MaxLen);
                    if (MaxLen == 4) w.Write(Convert.ToSingle(v)); else w.Write(Convert.ToDouble(v));
                    return;
                case TdsType.Guid:
                    if (isNull) { w.Write((byte)0); return; }
                    w.Write((byte)16); w.Write((v is Guid g ? g : Guid.Parse(v.ToString())).ToByteArray()); return;
                case TdsType.DateTimN:
                    if (isNull) { w.Write((byte)0); return; }
                    {
                        var d = ToDateTime(v);
                        if (d < new DateTime(1753, 1, 1)) d = new DateTime(1753, 1, 1);
                        int days = (int)(d.Date - Base1900).TotalDays;
                        uint ticks = (uint)Math.Round((d - d.Date).Ticks * 300.0 / 10000000.0);
                        w.Write((byte)8); w.Write(days); w.Write(ticks);
                    }
                    return;
                case TdsType.DateN:
                    if (isNull) { w.Write((byte)0); return; }
                    {
                        int days = (int)(ToDateTime(v).Date - DateTime.MinValue).TotalDays;
                        w.Write((byte)3); w.Write((byte)days); w.Write((byte)(days >> 8)); w.Write((byte)(days >> 16));
                    }
                    return;
                case TdsType.TimeN:
                    if (isNull) { w.Write((byte)0); return; }
                    {
                        long t = v is TimeSpan ts ? ts.Ticks : ToDateTime(v).TimeOfDay.Ticks;
                        w.Write((byte)5);
                        for (int i = 0; i < 5; i++) w.Write((byte)(t >> (8 * i)));
                    }
                    return;
                case TdsType.DecimalN: case TdsType.NumericN:
                    if (isNull) { w.Write((byte)0); return; }
                    {
                        decimal d = Math.Round(Convert.ToDecimal(v), Scale);
                        var mag = BigInteger.Abs(new BigInteger(d * (decimal)BigInteger.Pow(10, Scale)));
                        var b = new byte[16];
                        mag.TryWriteBytes(b, out _, isUnsigned: true);
                        w.Write((byte)17); w.Write((byte)(d < 0 ? 0 : 1)); w.Write(b);
                    }
                    return;
                case TdsType.NVarChar: case TdsType.NChar: case TdsType.BigVarChar: case TdsType.BigChar:
                case TdsType.BigVarBinary: case TdsType.BigBinary:
                    {
                        byte[] b = isNull ? null : v as byte[] ?? (Type == TdsType.BigVarChar || Type == TdsType.BigChar
                            ? Encoding.Latin1.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture))
                            : Encoding.Unicode.GetBytes(Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture)));
                        if (Plp) { if (b == null) w.Write(ulong.MaxValue); else WritePlp(w, b); }
                        else if (b == null) w.Write((ushort)0xFFFF);
                        else { w.Write((ushort)b.Length); w.Write(b); }
                    }
                    return;
                default:
                    throw new TdsException(8009, $"Cannot send a value of TDS type 0x{Type:X2}.");
            }
        }

        static DateTime ToDateTime(object v) => v is DateTimeOffset o ? o.DateTime : v is DateOnly d ? d.ToDateTime(TimeOnly.MinValue) : Convert.ToDateTime(v);
    }

    /// <summary>An error that goes back to the client as an ERROR token (SqlException).</summary>
    sealed class TdsException : Exception
    {
        public readonly int Number;
        public readonly byte Class;
        public TdsException(int number, string message, byte cls = 16) : base(message) { Number = number; Class = cls; }
    }

    /// <summary>Builds the token stream of one reply.</summary>
    sealed class TokenWriter
    {
        public const ushort DoneMore = 0x1, DoneError = 0x2, DoneCount = 0x10;
        readonly MemoryStream _ms = new MemoryStream();
        public readonly BinaryWriter W;
        public TokenWriter() { W = new BinaryWriter(_ms, Encoding.Unicode); }
        public byte[] ToArray() => _ms.ToArray();
        public long Length => _ms.Length;

        public void BVarChar(string s) { W.Write((byte)s.Length); W.Write(Encoding.Unicode.GetBytes(s)); }
        public void UsVarChar(string s) { W.Write((ushort)s.Length); W.Write(Encoding.Unicode.GetBytes(s)); }

        public void Done(byte token, ushort status, long count, ushort curCmd = 0xC1)
        {
            W.Write(token); W.Write(status); W.Write(curCmd); W.Write(count);
        }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            var body = new TokenWriter();
            body.W.Write(type); body.BVarChar(newValue); body.BVarChar(oldValue);
            Token(0xE3, body);
        }

        public void EnvChangeBytes(byte type, byte[] newValue, byte[] oldValue)
        {
            var body = new TokenWriter();
            body.W.Write(type);
            body.W.Write((byte)newValue.Length); body.W.Write(newValue);
            body.W.Write((byte)oldValue.Length); body.W.Write(oldValue);
            Token(0xE3, body);
        }

        void Token(byte token, TokenWriter body)
        {
            var b = body.ToArray();
            W.Write(token); W.Write((ushort)b.Length); W.Write(b);
        }

        public void LoginAck(uint tdsVersion)
        {
            var body = new TokenWriter();
            body.W.Write((byte)1);
            body.W.Write((byte)(tdsVersion >> 24)); body.W.Write((byte)(tdsVersion >> 16)); body.W.Write((byte)(tdsVersion >> 8)); body.W.Write((byte)tdsVersion);
            // The program name and version sent here are fixed, where SQL Server reports its own
            // product name and build.
            body.BVarChar("SQL Server stand-in");
            body.W.Write((byte)15); body.W.Write((byte)0); body.W.Write((byte)0x10); body.W.Write((byte)0);
            Token(0xAD, body);
        }

        public void Error(int number, string message, byte cls, byte state = 1)
        {
            var body = new TokenWriter();
            body.W.Write(number); body.W.Write(state); body.W.Write(cls);
            body.UsVarChar(message.Length > 4000 ? message.Substring(0, 4000) : message);
            // The server name is always localhost, the procedure name empty and the line number 1,
            // where SQL Server reports its own name and the procedure and line that raised the
            // error.
            body.BVarChar("localhost"); body.BVarChar(""); body.W.Write(1);
            Token(0xAA, body);
        }

        public void ColMetadata(IList<TypeInfo> cols)
        {
            W.Write((byte)0x81); W.Write((ushort)cols.Count);
            foreach (var c in cols)
            {
                W.Write(c.UserType); W.Write(c.Flags);
                c.Write(W);
                BVarChar(c.Name.Length > 128 ? c.Name.Substring(0, 128) : c.Name);
            }
        }

        /// <summary>TABNAME and COLINFO: the base tables and key columns of a result in browse mode.</summary>
        public void BrowseInfo(IList<string> tables, IList<TypeInfo> cols)
        {
            var body = new TokenWriter();
            foreach (var t in tables) { body.W.Write((byte)1); body.UsVarChar(t); }
            Token(0xA4, body);
            body = new TokenWriter();
            for (int i = 0; i < cols.Count; i++)
            {
                var c = cols[i];
                bool different = c.BaseColumn != null && c.BaseColumn != c.Name;
                body.W.Write((byte)(i + 1)); body.W.Write(c.TableNum);
                body.W.Write((byte)((c.TableNum == 0 ? 0x04 : 0) | (c.IsKey ? 0x08 : 0) | (different ? 0x20 : 0)));
                if (different) body.BVarChar(c.BaseColumn);
            }
            Token(0xA5, body);
        }

        public void Row(IList<TypeInfo> cols, object[] values)
        {
            W.Write((byte)0xD1);
            for (int i = 0; i < cols.Count; i++) cols[i].WriteValue(W, values[i]);
        }

        public void ReturnStatus(int value) { W.Write((byte)0x79); W.Write(value); }

        public void ReturnValue(ushort ordinal, string name, TypeInfo type, object value)
        {
            W.Write((byte)0xAC); W.Write(ordinal); BVarChar(name); W.Write((byte)1);
            W.Write(0); W.Write((ushort)0x0009);
            type.Write(W); type.WriteValue(W, value);
        }
    }
}
