// Stand-in for SQL Server for this project: TDS 7.4 packet and token encoding (what Mono's SqlClient sends and reads).
using System;
using System.Collections.Generic;
using System.IO;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn
{
    /// <summary>
    /// Splits and joins TDS packets on the socket (TdsStream), decodes request bodies and RPC
    /// parameter values little-endian (TdsReader), and encodes reply tokens (TdsWriter). Session
    /// reads a whole message, parses it with a TdsReader and sends back the bytes a TdsWriter
    /// built, cut into packets of the negotiated size.
    /// </summary>
    static class PacketType
    {
        public const byte SqlBatch = 1, Rpc = 3, Reply = 4, Attention = 6, TransactionManager = 14, Login7 = 16, PreLogin = 18;
    }

    /// <summary>One request message: the packets of one type joined up to the end-of-message flag.</summary>
    class TdsMessage
    {
        public byte Type;
        public bool ResetConnection;
        public byte[] Data;
    }

    class TdsStream
    {
        readonly NetworkStream _net;
        public int PacketSize = 4096;

        public TdsStream(NetworkStream net) { _net = net; }

        void ReadExact(byte[] buf, int offset, int count)
        {
            while (count > 0)
            {
                int n = _net.Read(buf, offset, count);
                if (n <= 0) throw new EndOfStreamException();
                offset += n; count -= n;
            }
        }

        public TdsMessage Read()
        {
            var header = new byte[8];
            var body = new MemoryStream();
            var msg = new TdsMessage();
            bool first = true;
            while (true)
            {
                ReadExact(header, 0, 8);
                int len = (header[2] << 8) | header[3];
                var data = new byte[len - 8];
                ReadExact(data, 0, data.Length);
                // Both reset flags, 0x08 and 0x10, set ResetConnection in the same way, so the
                // reset that SQL Server performs without touching the transaction still rolls the
                // transaction back in this stub.
                if (first) { msg.Type = header[0]; msg.ResetConnection = (header[1] & 0x18) != 0; first = false; }
                body.Write(data, 0, data.Length);
                if ((header[1] & 0x01) != 0) break;
            }
            msg.Data = body.ToArray();
            return msg;
        }

        public void Write(byte type, byte[] payload)
        {
            int max = PacketSize - 8, offset = 0;
            byte id = 1;
            do
            {
                int n = Math.Min(max, payload.Length - offset);
                bool last = offset + n >= payload.Length;
                var packet = new byte[n + 8];
                packet[0] = type; packet[1] = (byte)(last ? 1 : 0);
                packet[2] = (byte)((n + 8) >> 8); packet[3] = (byte)(n + 8);
                // Header bytes 4 and 5, the SPID, are left at zero in every reply packet, whereas
                // SQL Server writes the session's spid there.
                packet[6] = id++;
                Buffer.BlockCopy(payload, offset, packet, 8, n);
                _net.Write(packet, 0, packet.Length);
                offset += n;
            } while (offset < payload.Length);
            _net.Flush();
        }
    }

    /// <summary>Little-endian reader over a request body.</summary>
    class TdsReader
    {
        public readonly byte[] Buf;
        public int Pos;
        public TdsReader(byte[] buf, int pos = 0) { Buf = buf; Pos = pos; }
        public bool End => Pos >= Buf.Length;
        public byte Byte() => Buf[Pos++];
        public ushort UShort() { var v = BitConverter.ToUInt16(Buf, Pos); Pos += 2; return v; }
        public int Int() { var v = BitConverter.ToInt32(Buf, Pos); Pos += 4; return v; }
        public uint UInt() { var v = BitConverter.ToUInt32(Buf, Pos); Pos += 4; return v; }
        public long Long() { var v = BitConverter.ToInt64(Buf, Pos); Pos += 8; return v; }
        public ulong ULong() { var v = BitConverter.ToUInt64(Buf, Pos); Pos += 8; return v; }
        public byte[] Bytes(int n) { var b = new byte[n]; Buffer.BlockCopy(Buf, Pos, b, 0, n); Pos += n; return b; }
        public string UnicodeChars(int chars) { var s = Encoding.Unicode.GetString(Buf, Pos, chars * 2); Pos += chars * 2; return s; }
        public string BVarChar() => UnicodeChars(Byte());

        /// <summary>Skips ALL_HEADERS (TDS 7.2+) and returns the transaction descriptor if one is given.</summary>
        public void SkipAllHeaders()
        {
            int start = Pos;
            int total = Int();
            Pos = start + total;
        }

        /// <summary>Reads a parameter's TYPE_INFO and value as the client sends them in RPC requests.</summary>
        public object ReadTypedValue(out TType type)
        {
            byte t = Byte();
            switch (t)
            {
                case 0x1F: type = TType.Of(TK.Int); return null; // NULLTYPE
                case 0x30: type = TType.Of(TK.TinyInt); return Byte();
                case 0x34: type = TType.Of(TK.SmallInt); return (short)UShort();
                case 0x38: type = TType.Of(TK.Int); return Int();
                case 0x7F: type = TType.Of(TK.BigInt); return Long();
                case 0x32: type = TType.Of(TK.Bit); return Byte() != 0;
                case 0x3B: type = TType.Of(TK.Float); { var v = BitConverter.ToSingle(Buf, Pos); Pos += 4; return (double)v; }
                case 0x3E: type = TType.Of(TK.Float); { var v = BitConverter.ToDouble(Buf, Pos); Pos += 8; return v; }
                case 0x3C: type = TType.Money(); return ReadMoney(8);
                case 0x7A: type = TType.Money(); return ReadMoney(4);
                case 0x3D: type = TType.Of(TK.DateTime); return ReadDateTime(8);
                case 0x3A: type = TType.Of(TK.DateTime); return ReadDateTime(4);
                case 0x26: // INTN
                    {
                        int max = Byte(); int len = Byte();
                        type = TType.Of(max == 8 ? TK.BigInt : max == 2 ? TK.SmallInt : max == 1 ? TK.TinyInt : TK.Int);
                        if (len == 0) return null;
                        switch (len) { case 1: return Byte(); case 2: return (short)UShort(); case 4: return Int(); default: return Long(); }
                    }
                case 0x68: { Byte(); int len = Byte(); type = TType.Of(TK.Bit); return len == 0 ? null : (object)(Byte() != 0); }
                case 0x6D: // FLTN
                    {
                        Byte(); int len = Byte(); type = TType.Of(TK.Float);
                        if (len == 0) return null;
                        if (len == 4) { var f = BitConverter.ToSingle(Buf, Pos); Pos += 4; return (double)f; }
                        var d = BitConverter.ToDouble(Buf, Pos); Pos += 8; return d;
                    }
                case 0x6E: { Byte(); int len = Byte(); type = TType.Money(); return len == 0 ? null : (object)ReadMoney(len); }
                case 0x6F: { Byte(); int len = Byte(); type = TType.Of(TK.DateTime); return len == 0 ? null : (object)ReadDateTime(len); }
                case 0x6A:
                case 0x6C: // DECIMALN / NUMERICN
                    {
                        Byte(); byte prec = Byte(), scale = Byte();
                        type = TType.Dec(prec, scale);
                        int len = Byte();
                        if (len == 0) return null;
                        bool positive = Byte() == 1;
                        var mag = new byte[16];
                        Buffer.BlockCopy(Buf, Pos, mag, 0, len - 1); Pos += len - 1;
                        int lo = BitConverter.ToInt32(mag, 0), mid = BitConverter.ToInt32(mag, 4), hi = BitConverter.ToInt32(mag, 8);
                        return new decimal(lo, mid, hi, !positive, scale);
                    }
                case 0x24: { Byte(); int len = Byte(); type = TType.Of(TK.Guid); return len == 0 ? null : (object)new Guid(Bytes(16)); }
                case 0x28: { type = TType.Of(TK.Date); int len = Byte(); return len == 0 ? null : (object)ReadDate(); }
                // A time parameter's bytes are skipped, and the argument arrives as a null
                // varchar, whereas SQL Server receives the time value.
                case 0x29: { Byte(); type = TType.Of(TK.VarChar); int len = Byte(); if (len == 0) return null; Pos += len; return null; }
                case 0x2A: // DATETIME2N
                    {
                        byte scale = Byte(); type = TType.Of(TK.DateTime); int len = Byte();
                        if (len == 0) return null;
                        var time = ReadTime(len - 3, scale);
                        return ReadDate().Add(time);
                    }
                case 0x2B: // DATETIMEOFFSETN
                    {
                        byte scale = Byte(); type = TType.Of(TK.DateTime); int len = Byte();
                        if (len == 0) return null;
                        var time = ReadTime(len - 5, scale); var date = ReadDate(); short offset = (short)UShort();
                        // The UTC date and time are shifted by the offset minutes, and the offset
                        // is then dropped, so the procedure sees a plain datetime, while SQL
                        // Server keeps a datetimeoffset value.
                        return date.Add(time).AddMinutes(offset);
                    }
                case 0xA7: case 0xAF: case 0xE7: case 0xEF: // (N)VARCHAR / (N)CHAR
                    {
                        bool unicode = t == 0xE7 || t == 0xEF;
                        // The five collation bytes are skipped, and varchar text is always decoded
                        // as Latin-1, while SQL Server uses the code page of the collation that
                        // was sent.
                        int max = UShort(); Pos += 5; // collation
                        type = unicode ? TType.Str(TK.NVarChar, max == 0xFFFF ? -1 : max / 2) : TType.Str(TK.VarChar, max == 0xFFFF ? -1 : max);
                        byte[] raw = max == 0xFFFF ? ReadPlp() : ReadUShortLen();
                        if (raw == null) return null;
                        return unicode ? Encoding.Unicode.GetString(raw) : Encoding.Latin1.GetString(raw);
                    }
                case 0xA5: case 0xAD: // VARBINARY / BINARY
                    {
                        int max = UShort(); type = TType.Of(TK.VarBinary);
                        return max == 0xFFFF ? ReadPlp() : ReadUShortLen();
                    }
                case 0x23: case 0x63: case 0x22: // TEXT / NTEXT / IMAGE
                    {
                        Int(); if (t != 0x22) Pos += 5;
                        int len = Int();
                        type = t == 0x63 ? TType.Str(TK.NVarChar, -1) : t == 0x23 ? TType.Str(TK.VarChar, -1) : TType.Of(TK.VarBinary);
                        if (len == -1) return null;
                        var raw = Bytes(len);
                        if (t == 0x22) return raw;
                        return t == 0x63 ? Encoding.Unicode.GetString(raw) : Encoding.Latin1.GetString(raw);
                    }
                default:
                    throw new SqlError(8016, $"The incoming tabular data stream (TDS) remote procedure call (RPC) protocol stream is incorrect. Type 0x{t:X2} is not supported here.");
            }
        }

        byte[] ReadUShortLen()
        {
            int len = UShort();
            return len == 0xFFFF ? null : Bytes(len);
        }

        byte[] ReadPlp()
        {
            ulong total = ULong();
            if (total == ulong.MaxValue) return null;
            var ms = new MemoryStream();
            while (true)
            {
                int chunk = Int();
                if (chunk == 0) break;
                ms.Write(Buf, Pos, chunk); Pos += chunk;
            }
            return ms.ToArray();
        }

        decimal ReadMoney(int len)
        {
            if (len == 4) return Int() / 10000m;
            long hi = Int(); long lo = UInt();
            return ((hi << 32) | lo) / 10000m;
        }

        DateTime ReadDateTime(int len)
        {
            if (len == 4) { int days = UShort(); int mins = UShort(); return new DateTime(1900, 1, 1).AddDays(days).AddMinutes(mins); }
            int d = Int(); uint ticks = UInt();
            return new DateTime(1900, 1, 1).AddDays(d).AddTicks((long)Math.Round(ticks * 10000000.0 / 300.0 / 10000.0) * 10000);
        }

        DateTime ReadDate()
        {
            int days = Buf[Pos] | (Buf[Pos + 1] << 8) | (Buf[Pos + 2] << 16); Pos += 3;
            return new DateTime(1, 1, 1).AddDays(days);
        }

        TimeSpan ReadTime(int len, byte scale)
        {
            long v = 0;
            for (int i = 0; i < len; i++) v |= (long)Buf[Pos + i] << (8 * i);
            Pos += len;
            for (int i = scale; i < 7; i++) v *= 10;
            return new TimeSpan(v);
        }
    }

    /// <summary>Builds a reply token stream.</summary>
    class TdsWriter
    {
        readonly MemoryStream _ms = new MemoryStream();
        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS

        public byte[] ToArray() => _ms.ToArray();
        public long Length => _ms.Length;
        public void Byte(byte b) => _ms.WriteByte(b);
        public void Bytes(byte[] b) => _ms.Write(b, 0, b.Length);
        public void UShort(int v) { Byte((byte)v); Byte((byte)(v >> 8)); }
        public void Int(int v) => Bytes(BitConverter.GetBytes(v));
        public void Long(long v) => Bytes(BitConverter.GetBytes(v));
        public void BVarChar(string s) { s ??= ""; Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
        public void UsVarChar(string s) { s ??= ""; UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

        byte[] Token(Action<TdsWriter> body)
        {
            var inner = new TdsWriter(); body(inner); return inner.ToArray();
        }

        public void EnvChange(byte type, string newValue, string oldValue)
        {
            var b = Token(w => { w.Byte(type); w.BVarChar(newValue); w.BVarChar(oldValue); });
            Byte(0xE3); UShort(b.Length); Bytes(b);
        }

        public void EnvChangeBytes(byte type, byte[] newValue, byte[] oldValue)
        {
            var b = Token(w => { w.Byte(type); w.Byte((byte)newValue.Length); w.Bytes(newValue); w.Byte((byte)oldValue.Length); w.Bytes(oldValue); });
            Byte(0xE3); UShort(b.Length); Bytes(b);
        }

        public void Message(bool error, int number, byte state, byte cls, string text, string proc, int line)
        {
            var b = Token(w => { w.Int(number); w.Byte(state); w.Byte(cls); w.UsVarChar(text); w.BVarChar(Server.Name); w.BVarChar(proc ?? ""); w.Int(line); });
            Byte((byte)(error ? 0xAA : 0xAB)); UShort(b.Length); Bytes(b);
        }

        public void LoginAck()
        {
            var b = Token(w =>
            {
                w.Byte(1); w.Bytes(new byte[] { 0x74, 0x00, 0x00, 0x04 });
                w.BVarChar("Microsoft SQL Server"); w.Bytes(new byte[] { 12, 0, 0x07, 0xD0 });
            });
            Byte(0xAD); UShort(b.Length); Bytes(b);
        }

        public const int DoneMore = 0x1, DoneError = 0x2, DoneInXact = 0x4, DoneCount = 0x10, DoneAttn = 0x20;
        public void Done(byte token, int status, int curCmd, long rows)
        {
            Byte(token); UShort(status); UShort(curCmd); Long(rows);
        }

        public void ReturnStatus(int v) { Byte(0x79); Int(v); }

        public void ReturnValue(int ordinal, string name, TType type, object value)
        {
            Byte(0xAC); UShort(ordinal); BVarChar(name); Byte(0x01); Int(0); UShort(0x09);
            TypeInfo(type); Value(type, value);
        }

        public void ColMetadata(IList<ResultColumn> cols)
        {
            Byte(0x81); UShort(cols.Count);
            foreach (var c in cols)
            {
                Int(0); UShort(0x09); // nullable, updateable unknown
                TypeInfo(c.Type);
                BVarChar(c.Name);
            }
        }

        public void Row(IList<ResultColumn> cols, object[] values)
        {
            Byte(0xD1);
            for (int i = 0; i < cols.Count; i++) Value(cols[i].Type, values[i]);
        }

        /// <summary>The wire type used for each kind; strings go out as nvarchar.</summary>
        public void TypeInfo(TType t)
        {
            switch (t.K)
            {
                case TK.Bit: Byte(0x68); Byte(1); break;
                case TK.TinyInt: Byte(0x26); Byte(1); break;
                case TK.SmallInt: Byte(0x26); Byte(2); break;
                case TK.Int: case TK.Null: Byte(0x26); Byte(4); break;
                case TK.BigInt: Byte(0x26); Byte(8); break;
                case TK.Float: Byte(0x6D); Byte(8); break;
                // Money is always described as 8-byte money, even for a value that arrived as
                // smallmoney, where SQL Server would return smallmoney.
                case TK.Money: Byte(0x6E); Byte(8); break;
                case TK.Decimal: Byte(0x6A); Byte(17); Byte(t.Prec); Byte(t.Scale); break;
                // Every DateTime kind, including values received as datetime2 or datetimeoffset,
                // goes out as 8-byte datetime, which Value rounds to 1/300 second; SQL Server
                // returns the declared type with its full precision.
                case TK.DateTime: Byte(0x6F); Byte(8); break;
                case TK.Date: Byte(0x28); break;
                case TK.Guid: Byte(0x24); Byte(16); break;
                case TK.VarBinary: Byte(0xA5); UShort(0xFFFF); break;
                default: // strings
                    Byte(0xE7);
                    UShort(t.Len > 0 && t.Len <= 4000 ? t.Len * 2 : 0xFFFF);
                    Bytes(Collation);
                    break;
            }
        }

        public void Value(TType t, object v)
        {
            switch (t.K)
            {
                case TK.Bit: if (v == null) Byte(0); else { Byte(1); Byte((byte)(Convert.ToBoolean(v) ? 1 : 0)); } break;
                case TK.TinyInt: if (v == null) Byte(0); else { Byte(1); Byte(Convert.ToByte(v)); } break;
                case TK.SmallInt: if (v == null) Byte(0); else { Byte(2); UShort(Convert.ToInt16(v)); } break;
                case TK.Int: case TK.Null: if (v == null) Byte(0); else { Byte(4); Int(Convert.ToInt32(v)); } break;
                case TK.BigInt: if (v == null) Byte(0); else { Byte(8); Long(Convert.ToInt64(v)); } break;
                case TK.Float: if (v == null) Byte(0); else { Byte(8); Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); } break;
                case TK.Money:
                    if (v == null) Byte(0);
                    else { long m = (long)decimal.Round(Convert.ToDecimal(v) * 10000m); Byte(8); Int((int)(m >> 32)); Int((int)m); }
                    break;
                case TK.Decimal:
                    if (v == null) { Byte(0); break; }
                    {
                        decimal d = decimal.Round(Convert.ToDecimal(v), t.Scale, MidpointRounding.AwayFromZero);
                        decimal scaled = decimal.Truncate(d * Pow10(t.Scale));
                        int[] bits = decimal.GetBits(scaled);
                        Byte(17); Byte((byte)(scaled < 0 ? 0 : 1));
                        Int(bits[0]); Int(bits[1]); Int(bits[2]); Int(0);
                    }
                    break;
                case TK.DateTime:
                    if (v == null) { Byte(0); break; }
                    {
                        var dt = (DateTime)v; var baseDate = new DateTime(1900, 1, 1);
                        int days = (int)Math.Floor((dt.Date - baseDate).TotalDays);
                        long ticks = (long)Math.Round(dt.TimeOfDay.TotalMilliseconds * 0.3);
                        Byte(8); Int(days); Int((int)ticks);
                    }
                    break;
                case TK.Date:
                    if (v == null) { Byte(0); break; }
                    {
                        int days = (int)(((DateTime)v).Date - new DateTime(1, 1, 1)).TotalDays;
                        Byte(3); Byte((byte)days); Byte((byte)(days >> 8)); Byte((byte)(days >> 16));
                    }
                    break;
                case TK.Guid: if (v == null) Byte(0); else { Byte(16); Bytes(((Guid)v).ToByteArray()); } break;
                case TK.VarBinary: Plp(v == null ? null : (byte[])v); break;
                default:
                    {
                        byte[] raw = v == null ? null : Encoding.Unicode.GetBytes((string)v);
                        if (t.Len > 0 && t.Len <= 4000)
                        {
                            if (raw == null) UShort(0xFFFF);
                            else { if (raw.Length > t.Len * 2) Array.Resize(ref raw, t.Len * 2); UShort(raw.Length); Bytes(raw); }
                        }
                        else Plp(raw);
                    }
                    break;
            }
        }

        void Plp(byte[] raw)
        {
            if (raw == null) { Long(-1); return; }
            Long(raw.Length);
            if (raw.Length > 0) { Int(raw.Length); Bytes(raw); }
            Int(0);
        }

        static decimal Pow10(int n) { decimal r = 1; for (int i = 0; i < n; i++) r *= 10; return r; }
    }

    class ResultColumn
    {
        public string Name;
        public TType Type;
        public ResultColumn(string name, TType type) { Name = name; Type = type; }
    }
}
