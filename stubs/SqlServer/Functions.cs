// Stand-in for SQL Server for this project: T-SQL built-in functions and conversions registered on each SQLite connection.
using System;
using System.Globalization;
using System.Linq;
using System.Text;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn
{
    static class Functions
    {
        static object N(object o) => o is DBNull ? null : o;

        public static void Register(SqliteConnection c)
        {
            c.CreateFunction("tsql_now", () => TType.DateText(DateTime.Now), false);
            c.CreateFunction("tsql_utcnow", () => TType.DateText(DateTime.UtcNow), false);
            c.CreateFunction("tsql_newid", () => Guid.NewGuid().ToString().ToUpperInvariant(), false);
            c.CreateFunction("tsql_conv", (object x, string from, string to, object style) => Conv(N(x), from, to, N(style)), true);
            c.CreateFunction("tsql_dt", (object x) => N(x) == null ? null : TType.DateText((DateTime)TType.Of(TK.DateTime).Coerce(x)), true);
            c.CreateFunction("tsql_dateadd", (string part, object n, object d) => DateAdd(part, N(n), N(d)), true);
            c.CreateFunction("tsql_datediff", (string part, object a, object b) => DateDiff(part, N(a), N(b)), true);
            c.CreateFunction("tsql_datepart", (string part, object d) => DatePart(part, N(d)), true);
            c.CreateFunction("tsql_datename", (string part, object d) => DateName(part, N(d)), true);
            c.CreateFunction("tsql_charindex", (object find, object s, object start) => CharIndex(N(find), N(s), N(start)), true);
            c.CreateFunction("tsql_len", (object s) => N(s) == null ? null : (object)(long)Text(s).TrimEnd(' ').Length, true);
            // A negative length gives an empty string in this stub, whereas SQL Server's LEFT
            // raises an invalid length error; RIGHT below behaves the same way.
            c.CreateFunction("tsql_left", (object s, object n) => N(s) == null || N(n) == null ? null : Left(Text(s), Convert.ToInt32(n)), true);
            c.CreateFunction("tsql_right", (object s, object n) => N(s) == null || N(n) == null ? null : Right(Text(s), Convert.ToInt32(n)), true);
            // A negative count gives an empty string here, whereas SQL Server's REPLICATE returns
            // NULL for a negative count.
            c.CreateFunction("tsql_replicate", (object s, object n) => N(s) == null || N(n) == null ? null : string.Concat(Enumerable.Repeat(Text(s), Math.Max(0, Convert.ToInt32(n)))), true);
            c.CreateFunction("tsql_space", (object n) => N(n) == null ? null : new string(' ', Math.Max(0, Convert.ToInt32(n))), true);
            c.CreateFunction("tsql_replace", (object s, object a, object b) => N(s) == null || N(a) == null || N(b) == null ? null : ReplaceCI(Text(s), Text(a), Text(b)), true);
            c.CreateFunction("tsql_substring", (object s, object start, object len) => Substring(N(s), N(start), N(len)), true);
            c.CreateFunction("tsql_concat", (object[] args) => string.Concat(args.Select(a => N(a) == null ? "" : Text(a))), true);
            c.CreateFunction("tsql_objid", (string name) => (long)Catalog.ObjectId(name ?? ""), true);
            c.CreateFunction("tsql_isnumeric", (object x) => N(x) == null ? 0L : x is string s ? (double.TryParse(s.Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, out _) ? 1L : 0L) : 1L, true);
            c.CreateFunction("tsql_isdate", (object x) => { try { return N(x) is string s && TType.ParseDate(s) != default ? 1L : 0L; } catch { return 0L; } }, true);
            c.CreateFunction("tsql_floor", (object x) => Num(N(x), Math.Floor), true);
            c.CreateFunction("tsql_ceiling", (object x) => Num(N(x), Math.Ceiling), true);
            c.CreateFunction("tsql_sign", (object x) => Num(N(x), v => Math.Sign(v)), true);
            // A negative argument yields NaN here, whereas SQL Server's SQRT raises an invalid
            // floating point operation error.
            c.CreateFunction("tsql_sqrt", (object x) => N(x) == null ? null : (object)Math.Sqrt(Convert.ToDouble(x, CultureInfo.InvariantCulture)), true);
            c.CreateFunction("tsql_power", (object x, object y) => N(x) == null || N(y) == null ? null : (object)Math.Pow(Convert.ToDouble(x, CultureInfo.InvariantCulture), Convert.ToDouble(y, CultureInfo.InvariantCulture)), true);
            c.CreateFunction("tsql_round", (object x, object n, object trunc) => Round(N(x), N(n), N(trunc)), true);
            c.CreateFunction("tsql_typeattr", (string type, string attr) => TypeAttr(type, attr), true);
        }

        static string Text(object o) => TType.ToText(o);

        static object Num(object x, Func<double, double> f)
        {
            if (x == null) return null;
            if (x is long l) return (long)f(l);
            double d = Convert.ToDouble(x, CultureInfo.InvariantCulture);
            return f(d);
        }

        static object Round(object x, object n, object trunc)
        {
            if (x == null || n == null) return null;
            int digits = Convert.ToInt32(n);
            bool truncate = trunc != null && Convert.ToInt64(trunc) != 0;
            decimal v = x is string s ? decimal.Parse(s, NumberStyles.Float, CultureInfo.InvariantCulture) : Convert.ToDecimal(x, CultureInfo.InvariantCulture);
            decimal factor = 1;
            for (int i = 0; i < Math.Abs(digits); i++) factor *= 10;
            decimal scaled = digits >= 0 ? v * factor : v / factor;
            scaled = truncate ? decimal.Truncate(scaled) : decimal.Round(scaled, 0, MidpointRounding.AwayFromZero);
            decimal r = digits >= 0 ? scaled / factor : scaled * factor;
            if (x is long) return (long)r;
            // Any input other than a long comes back as a double in this stub, whereas SQL
            // Server's ROUND keeps a decimal or money input in that same type.
            return (double)r;
        }

        public static object Conv(object x, string from, string to, object style)
        {
            if (x == null) return null;
            TType target = TType.Parse(to);
            object v = x;
            if (!string.IsNullOrEmpty(from))
            {
                TType source = TType.Parse(from);
                v = source.Coerce(x);
            }
            if (target.IsString && v is DateTime dt)
            {
                string s = FormatDate(dt, style == null ? 0 : Convert.ToInt32(style));
                return target.Len > 0 && s.Length > target.Len ? s.Substring(0, target.Len) : s;
            }
            // Only styles 103 and 3 change how a string is parsed into a date here; any other
            // style falls through to the default coercion, whereas SQL Server applies the given
            // style when parsing.
            if (target.IsDate && v is string ds && style != null)
            {
                int st = Convert.ToInt32(style);
                if (st == 103 || st == 3)
                    v = DateTime.ParseExact(ds.Trim(), st == 103 ? "d/M/yyyy" : "d/M/yy", CultureInfo.InvariantCulture);
            }
            return TType.ToSqlite(target.Coerce(v));
        }

        static string FormatDate(DateTime d, int style)
        {
            var inv = CultureInfo.InvariantCulture;
            switch (style)
            {
                case 1: return d.ToString("MM/dd/yy", inv);
                case 101: return d.ToString("MM/dd/yyyy", inv);
                case 3: return d.ToString("dd/MM/yy", inv);
                case 103: return d.ToString("dd/MM/yyyy", inv);
                case 10: return d.ToString("MM-dd-yy", inv);
                case 110: return d.ToString("MM-dd-yyyy", inv);
                case 11: return d.ToString("yy/MM/dd", inv);
                case 111: return d.ToString("yyyy/MM/dd", inv);
                case 12: return d.ToString("yyMMdd", inv);
                case 112: return d.ToString("yyyyMMdd", inv);
                case 8: case 108: return d.ToString("HH:mm:ss", inv);
                case 114: return d.ToString("HH:mm:ss:fff", inv);
                case 20: case 120: return d.ToString("yyyy-MM-dd HH:mm:ss", inv);
                case 21: case 121: return d.ToString("yyyy-MM-dd HH:mm:ss.fff", inv);
                case 23: return d.ToString("yyyy-MM-dd", inv);
                case 22: return d.ToString("MM/dd/yy hh:mm:ss tt", inv);
                // The milliseconds are always written here, whereas SQL Server's style 126 leaves
                // out the fractional part when the milliseconds are zero.
                case 126: return d.ToString("yyyy-MM-ddTHH:mm:ss.fff", inv);
                default: return TType.ToText(d);
            }
        }

        static DateTime D(object d) => (DateTime)TType.Of(TK.DateTime).Coerce(d);

        static string Part(string p)
        {
            p = (p ?? "").Trim('[', ']').ToLowerInvariant();
            return p switch
            {
                "yy" or "yyyy" or "year" => "year", "qq" or "q" or "quarter" => "quarter", "mm" or "m" or "month" => "month",
                "dy" or "y" or "dayofyear" => "dayofyear", "dd" or "d" or "day" => "day", "wk" or "ww" or "week" => "week",
                "dw" or "w" or "weekday" => "weekday", "hh" or "hour" => "hour", "mi" or "n" or "minute" => "minute",
                "ss" or "s" or "second" => "second", "ms" or "millisecond" => "millisecond",
                _ => throw new SqlError(155, $"'{p}' is not a recognized datepart option.")
            };
        }

        static object DateAdd(string part, object n, object d)
        {
            if (n == null || d == null) return null;
            var dt = D(d);
            double num = Convert.ToDouble(n, CultureInfo.InvariantCulture);
            int k = (int)Math.Truncate(num);
            DateTime r = Part(part) switch
            {
                "year" => dt.AddYears(k), "quarter" => dt.AddMonths(3 * k), "month" => dt.AddMonths(k),
                "dayofyear" or "day" or "weekday" => dt.AddDays(k), "week" => dt.AddDays(7 * k), "hour" => dt.AddHours(k),
                "minute" => dt.AddMinutes(k), "second" => dt.AddSeconds(k), _ => dt.AddMilliseconds(k)
            };
            return TType.DateText(r);
        }

        static object DateDiff(string part, object a, object b)
        {
            if (a == null || b == null) return null;
            DateTime x = D(a), y = D(b);
            long r = Part(part) switch
            {
                "year" => y.Year - x.Year,
                "quarter" => (y.Year - x.Year) * 4 + (y.Month - 1) / 3 - (x.Month - 1) / 3,
                "month" => (y.Year - x.Year) * 12 + y.Month - x.Month,
                "dayofyear" or "day" or "weekday" => (long)(y.Date - x.Date).TotalDays,
                "week" => (long)((y.Date.AddDays(-(int)y.DayOfWeek) - x.Date.AddDays(-(int)x.DayOfWeek)).TotalDays / 7),
                "hour" => (long)(Trunc(y, TimeSpan.TicksPerHour) - Trunc(x, TimeSpan.TicksPerHour)) / TimeSpan.TicksPerHour,
                "minute" => (long)(Trunc(y, TimeSpan.TicksPerMinute) - Trunc(x, TimeSpan.TicksPerMinute)) / TimeSpan.TicksPerMinute,
                "second" => (long)(Trunc(y, TimeSpan.TicksPerSecond) - Trunc(x, TimeSpan.TicksPerSecond)) / TimeSpan.TicksPerSecond,
                _ => (long)(y - x).TotalMilliseconds
            };
            return r;
        }

        static long Trunc(DateTime d, long unit) => d.Ticks / unit * unit;

        static object DatePart(string part, object d)
        {
            if (d == null) return null;
            var dt = D(d);
            return (long)(Part(part) switch
            {
                "year" => dt.Year, "quarter" => (dt.Month - 1) / 3 + 1, "month" => dt.Month, "dayofyear" => dt.DayOfYear,
                "day" => dt.Day, "week" => CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(dt, CalendarWeekRule.FirstDay, DayOfWeek.Sunday),
                "weekday" => (int)dt.DayOfWeek + 1, "hour" => dt.Hour, "minute" => dt.Minute, "second" => dt.Second, _ => dt.Millisecond
            });
        }

        static object DateName(string part, object d)
        {
            if (d == null) return null;
            var dt = D(d);
            return Part(part) switch
            {
                "month" => dt.ToString("MMMM", CultureInfo.InvariantCulture),
                "weekday" => dt.DayOfWeek.ToString(),
                _ => DatePart(part, d).ToString()
            };
        }

        static object CharIndex(object find, object s, object start)
        {
            if (find == null || s == null) return null;
            string f = Text(find), str = Text(s);
            int st = start == null ? 0 : Math.Max(0, Convert.ToInt32(start) - 1);
            if (st > str.Length) return 0L;
            return (long)(str.IndexOf(f, st, StringComparison.OrdinalIgnoreCase) + 1);
        }

        static string Left(string s, int n) => n <= 0 ? "" : n >= s.Length ? s : s.Substring(0, n);
        static string Right(string s, int n) => n <= 0 ? "" : n >= s.Length ? s : s.Substring(s.Length - n);

        static object Substring(object s, object start, object len)
        {
            if (s == null || start == null || len == null) return null;
            string str = Text(s);
            long st = Convert.ToInt64(start), ln = Convert.ToInt64(len);
            if (ln < 0) throw new SqlError(537, "Invalid length parameter passed to the LEFT or SUBSTRING function.");
            long end = st + ln; // exclusive, 1-based
            long from = Math.Max(1, st), to = Math.Min(str.Length + 1, end);
            return to <= from ? "" : str.Substring((int)from - 1, (int)(to - from));
        }

        static string ReplaceCI(string s, string a, string b)
        {
            if (a.Length == 0) return s;
            var sb = new StringBuilder();
            int i = 0;
            while (true)
            {
                int j = s.IndexOf(a, i, StringComparison.OrdinalIgnoreCase);
                if (j < 0) { sb.Append(s, i, s.Length - i); break; }
                sb.Append(s, i, j - i).Append(b);
                i = j + a.Length;
            }
            return sb.ToString();
        }

        static object TypeAttr(string type, string attr)
        {
            var t = TType.Parse(type);
            switch (attr)
            {
                case "len": return t.IsString ? (object)(long)t.Len : null;
                case "prec": return t.K == TK.Decimal ? (object)(long)t.Prec : t.K == TK.Int ? 10L : t.K == TK.BigInt ? 19L : t.K == TK.Money ? 19L : null;
                default: return t.K == TK.Decimal || t.K == TK.Money ? (object)(long)t.Scale : t.IsInteger ? 0L : null;
            }
        }
    }
}
