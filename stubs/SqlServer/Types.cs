// Stand-in for SQL Server for this project: T-SQL data types, their SQLite storage and value conversions.
using System;
using System.Globalization;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn
{
    enum TK { Null, Bit, TinyInt, SmallInt, Int, BigInt, Decimal, Money, Float, DateTime, Date, VarChar, NVarChar, Guid, VarBinary, Unknown }

    /// <summary>A SQL error as SQL Server reports it (number, class, message).</summary>
    class SqlError : Exception
    {
        public int Number; public byte Class; public byte State;
        public SqlError(int number, string message, byte cls = 16, byte state = 1) : base(message) { Number = number; Class = cls; State = state; }
    }

    class TType
    {
        public TK K;
        public int Len;       // characters for strings, -1 = max
        public byte Prec, Scale;

        public static TType Of(TK k) => new TType { K = k };
        public static TType Dec(int p, int s) => new TType { K = TK.Decimal, Prec = (byte)Math.Min(38, Math.Max(1, p)), Scale = (byte)Math.Min(Math.Max(0, s), Math.Min(38, Math.Max(1, p))) };
        public static TType Money() => new TType { K = TK.Money, Prec = 19, Scale = 4 };
        public static TType Str(TK k, int len) => new TType { K = k, Len = len };
        public static readonly TType Unknown = Of(TK.Unknown);

        public bool IsString => K == TK.VarChar || K == TK.NVarChar;
        public bool IsInteger => K == TK.Bit || K == TK.TinyInt || K == TK.SmallInt || K == TK.Int || K == TK.BigInt;
        public bool IsExact => K == TK.Decimal || K == TK.Money;
        public bool IsNumeric => IsInteger || IsExact || K == TK.Float;
        public bool IsDate => K == TK.DateTime || K == TK.Date;

        /// <summary>Data type precedence as SQL Server orders it (higher wins in expressions).</summary>
        public int Precedence => K switch
        {
            TK.DateTime => 20, TK.Date => 19, TK.Float => 17, TK.Decimal => 15, TK.Money => 14,
            TK.BigInt => 12, TK.Int => 11, TK.SmallInt => 10, TK.TinyInt => 9, TK.Bit => 8,
            TK.Guid => 6, TK.NVarChar => 4, TK.VarChar => 2, TK.VarBinary => 1, _ => 0
        };

        public string SqlName => K switch
        {
            TK.Bit => "bit", TK.TinyInt => "tinyint", TK.SmallInt => "smallint", TK.Int => "int", TK.BigInt => "bigint",
            TK.Decimal => "decimal", TK.Money => "money", TK.Float => "float", TK.DateTime => "datetime", TK.Date => "date",
            TK.VarChar => "varchar", TK.NVarChar => "nvarchar", TK.Guid => "uniqueidentifier", TK.VarBinary => "varbinary", _ => "sql_variant"
        };

        /// <summary>Declared type text kept in the column catalogue, e.g. "decimal(18,2)".</summary>
        public string Declared => K switch
        {
            TK.Decimal => $"decimal({Prec},{Scale})",
            TK.VarChar or TK.NVarChar or TK.VarBinary => $"{SqlName}({(Len < 0 ? "max" : Len.ToString())})",
            _ => SqlName
        };

        /// <summary>The SQLite column declaration: integers as INTEGER, exact numbers and dates as TEXT, strings case-insensitive.</summary>
        public string SqliteDecl => K switch
        {
            TK.Bit or TK.TinyInt or TK.SmallInt or TK.Int or TK.BigInt => "INTEGER",
            TK.Float => "REAL",
            TK.VarChar or TK.NVarChar or TK.Guid => "TEXT COLLATE NOCASE",
            TK.VarBinary => "BLOB",
            _ => "TEXT"
        };

        public static TType Parse(string declared)
        {
            declared = declared.Trim().ToLowerInvariant();
            string name = declared, args = null;
            int p = declared.IndexOf('(');
            if (p >= 0) { name = declared.Substring(0, p).Trim(); args = declared.Substring(p + 1).TrimEnd(')'); }
            string[] a = args?.Split(',');
            int Arg(int i, int def) => a != null && a.Length > i && int.TryParse(a[i].Trim(), out var v) ? v : (a != null && a.Length > i && a[i].Trim() == "max" ? -1 : def);
            switch (name)
            {
                case "bit": return Of(TK.Bit);
                case "tinyint": return Of(TK.TinyInt);
                case "smallint": return Of(TK.SmallInt);
                case "int": case "integer": return Of(TK.Int);
                case "bigint": return Of(TK.BigInt);
                case "decimal": case "numeric": case "dec": return Dec(Arg(0, 18), Arg(1, 0));
                case "money": case "smallmoney": return Money();
                case "float": case "real": return Of(TK.Float);
                // The datetime2, datetimeoffset and smalldatetime types all become plain datetime
                // in this stub, unlike SQL Server, which keeps them as distinct types with their
                // own ranges and precision, and keeps the offset for datetimeoffset.
                case "datetime": case "smalldatetime": case "datetime2": case "datetimeoffset": return Of(TK.DateTime);
                case "date": return Of(TK.Date);
                // The time type becomes varchar(16) in this stub, unlike SQL Server, which has a
                // real time type.
                case "time": return Str(TK.VarChar, 16);
                // Here char is variable-length, so values are not padded with spaces, unlike a SQL
                // Server char column, which pads to its declared length.
                case "char": case "varchar": return Str(TK.VarChar, Arg(0, a == null ? 1 : 30));
                case "text": return Str(TK.VarChar, -1);
                case "nchar": case "nvarchar": return Str(TK.NVarChar, Arg(0, a == null ? 1 : 30));
                case "ntext": case "xml": return Str(TK.NVarChar, -1);
                case "sysname": return Str(TK.NVarChar, 128);
                case "uniqueidentifier": return Of(TK.Guid);
                // Fixed-length binary and rowversion become varbinary(max) in this stub, so
                // rowversion is not filled in automatically as it is in SQL Server.
                case "binary": case "varbinary": case "image": case "timestamp": case "rowversion": return Str(TK.VarBinary, -1);
                default: throw new SqlError(2715, $"Column, parameter, or variable: Cannot find data type {name}.");
            }
        }

        public static TType FromRef(DataTypeReference r)
        {
            if (r is SqlDataTypeReference s)
            {
                string args = s.Parameters.Count == 0 ? "" :
                    "(" + string.Join(",", System.Linq.Enumerable.Select(s.Parameters, x => x is MaxLiteral ? "max" : x.Value)) + ")";
                string name = s.SqlDataTypeOption.ToString();
                return Parse(name + args);
            }
            if (r is UserDataTypeReference u) return Parse(u.Name.BaseIdentifier.Value);
            throw new SqlError(2715, "Cannot find data type " + r.GetType().Name);
        }

        // ---------- values ----------

        static readonly string[] DateFormats = {
            "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF",
            "yyyy-MM-ddTHH:mm:ss", "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm:ss.fff",
            "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "M/d/yyyy H:mm:ss.fff", "M/d/yyyy H:mm", "M/d/yyyy h:mm tt", "M/d/yyyy",
            "MMM d yyyy h:mmtt", "MMM d yyyy h:mm tt", "MMM d yyyy", "d MMM yyyy", "MMMM d, yyyy", "MMMM d yyyy"
        };

        public static DateTime ParseDate(string s)
        {
            s = System.Text.RegularExpressions.Regex.Replace(s.Trim(), @"\s+", " ");
            if (DateTime.TryParseExact(s, DateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, out var d)) return d;
            if (DateTime.TryParse(s, CultureInfo.GetCultureInfo("en-US"), DateTimeStyles.AllowWhiteSpaces, out d)) return d;
            throw new SqlError(241, "Conversion failed when converting date and/or time from character string.");
        }

        public static string DateText(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);

        public static string DecText(decimal d) => d.ToString(CultureInfo.InvariantCulture);

        static decimal ToDecimal(object v)
        {
            switch (v)
            {
                case decimal d: return d;
                case string s:
                    s = s.Trim();
                    if (decimal.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var r)) return r;
                    if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out var dd)) return (decimal)dd;
                    throw new SqlError(8114, $"Error converting data type varchar to numeric.");
                case bool b: return b ? 1 : 0;
                case double f: return (decimal)f;
                default: return Convert.ToDecimal(v, CultureInfo.InvariantCulture);
            }
        }

        static long ToLong(object v, TType target)
        {
            switch (v)
            {
                case long l: return l;
                case int i: return i;
                case bool b: return b ? 1 : 0;
                case double f: return (long)Math.Truncate(f);
                case decimal d: return (long)decimal.Truncate(d);
                case string s:
                    s = s.Trim();
                    if (long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out var r)) return r;
                    throw new SqlError(245, $"Conversion failed when converting the varchar value '{s}' to data type {target.SqlName}.");
                default: return Convert.ToInt64(v, CultureInfo.InvariantCulture);
            }
        }

        /// <summary>Converts any value (from the client, a variable or SQLite) to this type's .NET value.</summary>
        public object Coerce(object v)
        {
            if (v == null || v is DBNull) return null;
            switch (K)
            {
                case TK.Bit:
                    if (v is string bs)
                    {
                        bs = bs.Trim();
                        if (bs.Equals("true", StringComparison.OrdinalIgnoreCase)) return true;
                        if (bs.Equals("false", StringComparison.OrdinalIgnoreCase)) return false;
                    }
                    if (v is double bd) return bd != 0;
                    if (v is decimal bm) return bm != 0;
                    return ToLong(v, this) != 0;
                // The casts to byte and short wrap out-of-range values silently in this stub,
                // unlike SQL Server, which raises an arithmetic overflow error.
                case TK.TinyInt: return (byte)ToLong(v, this);
                case TK.SmallInt: return (short)ToLong(v, this);
                case TK.Int:
                    {
                        long l = ToLong(v, this);
                        if (l > int.MaxValue || l < int.MinValue) throw new SqlError(8115, "Arithmetic overflow error converting expression to data type int.");
                        return (int)l;
                    }
                case TK.BigInt: return ToLong(v, this);
                // Values are rounded to the scale but never checked against the precision, unlike
                // SQL Server, which raises an arithmetic overflow error when digits exceed it.
                case TK.Decimal: return decimal.Round(ToDecimal(v), Scale, MidpointRounding.AwayFromZero);
                case TK.Money: return decimal.Round(ToDecimal(v), 4, MidpointRounding.AwayFromZero);
                case TK.Float:
                    // A bad string gives a .NET FormatException here, not the SQL conversion error
                    // that SQL Server raises.
                    if (v is string fs) return double.Parse(fs, CultureInfo.InvariantCulture);
                    if (v is bool fb) return fb ? 1.0 : 0.0;
                    return Convert.ToDouble(v, CultureInfo.InvariantCulture);
                case TK.DateTime:
                case TK.Date:
                    {
                        DateTime d = v switch
                        {
                            DateTime dt => dt,
                            string s => ParseDate(s),
                            long l => new DateTime(1900, 1, 1).AddDays(l),
                            int i => new DateTime(1900, 1, 1).AddDays(i),
                            double f => new DateTime(1900, 1, 1).AddDays(f),
                            decimal m => new DateTime(1900, 1, 1).AddDays((double)m),
                            _ => throw new SqlError(529, "Explicit conversion to datetime is not allowed.")
                        };
                        return K == TK.Date ? d.Date : d;
                    }
                case TK.Guid:
                    if (v is Guid g) return g;
                    if (v is byte[] gb && gb.Length == 16) return new Guid(gb);
                    if (Guid.TryParse(v.ToString(), out g)) return g;
                    throw new SqlError(8169, "Conversion failed when converting from a character string to uniqueidentifier.");
                case TK.VarBinary:
                    if (v is byte[] b) return b;
                    if (v is string bsv) return System.Text.Encoding.Latin1.GetBytes(bsv);
                    return BitConverter.GetBytes(ToLong(v, this));
                case TK.VarChar:
                case TK.NVarChar:
                    {
                        string s = ToText(v);
                        // Overlong strings are cut silently on every path in this stub, unlike SQL
                        // Server, where an INSERT raises a string-truncation error.
                        if (Len > 0 && s.Length > Len) s = s.Substring(0, Len);
                        return s;
                    }
                default:
                    return v is long l2 && l2 >= int.MinValue && l2 <= int.MaxValue ? (object)(int)l2 : v;
            }
        }

        /// <summary>Text of a value as CAST(... AS varchar) gives it.</summary>
        public static string ToText(object v) => v switch
        {
            string s => s,
            bool b => b ? "1" : "0",
            decimal d => DecText(d),
            double f => f.ToString("0.#####", CultureInfo.InvariantCulture),
            DateTime dt => dt.ToString("MMM ", CultureInfo.InvariantCulture) + dt.Day.ToString().PadLeft(2) + dt.ToString(" yyyy ", CultureInfo.InvariantCulture)
                           + dt.ToString("h:mm", CultureInfo.InvariantCulture).PadLeft(5) + dt.ToString("tt", CultureInfo.InvariantCulture),
            Guid g => g.ToString().ToUpperInvariant(),
            byte[] b => System.Text.Encoding.Latin1.GetString(b),
            _ => Convert.ToString(v, CultureInfo.InvariantCulture)
        };

        /// <summary>The value as it is bound to SQLite or stored in a column of this type.</summary>
        public static object ToSqlite(object v) => v switch
        {
            null => DBNull.Value,
            DBNull => DBNull.Value,
            bool b => b ? 1L : 0L,
            byte or short or int or long => Convert.ToInt64(v),
            decimal d => DecText(d),
            DateTime dt => DateText(dt),
            Guid g => g.ToString().ToUpperInvariant(),
            _ => v
        };

        /// <summary>Type of a value whose column type is not known (from its SQLite storage class).</summary>
        public static TType OfValue(object v) => v switch
        {
            null or DBNull => Of(TK.Null),
            long l => l >= int.MinValue && l <= int.MaxValue ? Of(TK.Int) : Of(TK.BigInt),
            int => Of(TK.Int),
            double => Of(TK.Float),
            byte[] => Str(TK.VarBinary, -1),
            _ => Str(TK.NVarChar, -1)
        };

        public TType Clone() => (TType)MemberwiseClone();
    }
}
