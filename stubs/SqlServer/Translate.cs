// Stand-in for SQL Server for this project: translates the T-SQL the project sends (expressions, SELECT, INSERT,
// UPDATE, DELETE, CREATE TABLE ...) into SQLite SQL, keeping track of T-SQL types so results carry the declared types.
// Exact numbers (decimal, money) are stored as text and read as REAL inside expressions; dates are ISO text.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn
{
    /// <summary>Parameters collected while one statement is translated.</summary>
    class Tx
    {
        public readonly ExecContext C;
        public readonly Frame F;
        public readonly List<SqliteParameter> Params = new List<SqliteParameter>();
        public readonly Dictionary<string, List<ColumnInfo>> Ctes = new Dictionary<string, List<ColumnInfo>>(StringComparer.OrdinalIgnoreCase);
        public Tx(ExecContext c, Frame f) { C = c; F = f; }
        public string Bind(object v)
        {
            string n = "@p" + Params.Count;
            Params.Add(new SqliteParameter(n, v ?? DBNull.Value));
            return n;
        }
    }

    class Source
    {
        public string Alias, Table;
        public List<ColumnInfo> Cols;
    }

    class QScope
    {
        public readonly List<Source> Sources = new List<Source>();
        public QScope Outer;
        public List<ResultColumn> SelectItems;
    }

    class TempTable
    {
        public string SqlName;
        public List<ColumnInfo> Cols;
    }

    partial class Session
    {
        public readonly Dictionary<string, TempTable> TempTables = new Dictionary<string, TempTable>(StringComparer.OrdinalIgnoreCase);
        public int TempCounter;
    }

    partial class ExecContext
    {
        static string Q(string id) => "\"" + id.Replace("\"", "\"\"") + "\"";
        static string Lit(string s) => "'" + s.Replace("'", "''") + "'";

        // ---------------- types ----------------

        TType CastType(DataTypeReference r, bool inCast)
        {
            var t = TType.FromRef(r);
            if (inCast && t.IsString && r is SqlDataTypeReference s && s.Parameters.Count == 0 &&
                s.SqlDataTypeOption != SqlDataTypeOption.Text && s.SqlDataTypeOption != SqlDataTypeOption.NText) t.Len = 30;
            return t;
        }

        static TType Wider(TType a, TType b)
        {
            if (a == null || a.K == TK.Null || a.K == TK.Unknown) return b ?? a;
            if (b == null || b.K == TK.Null || b.K == TK.Unknown) return a;
            if (a.IsString && b.IsString)
                return TType.Str(a.K == TK.NVarChar || b.K == TK.NVarChar ? TK.NVarChar : TK.VarChar, a.Len < 0 || b.Len < 0 ? -1 : Math.Max(a.Len, b.Len));
            if (a.K == TK.Decimal && b.K == TK.Decimal)
            {
                int s = Math.Max(a.Scale, b.Scale), ip = Math.Max(a.Prec - a.Scale, b.Prec - b.Scale);
                return TType.Dec(Math.Min(38, ip + s), s);
            }
            if (a.K == TK.Decimal && b.IsInteger) return a;
            if (b.K == TK.Decimal && a.IsInteger) return b;
            return a.Precedence >= b.Precedence ? a : b;
        }

        static TType AsDecimal(TType t) => t.K switch
        {
            TK.Decimal => t, TK.Money => TType.Dec(19, 4), TK.BigInt => TType.Dec(19, 0), TK.Bit or TK.TinyInt => TType.Dec(3, 0),
            TK.SmallInt => TType.Dec(5, 0), _ => TType.Dec(10, 0)
        };

        static TType Arith(TType a, TType b, BinaryExpressionType op)
        {
            if (a.K == TK.Null) return b.K == TK.Null ? TType.Of(TK.Int) : b;
            if (b.K == TK.Null) return a;
            if (a.K == TK.Unknown || b.K == TK.Unknown) return TType.Unknown;
            if (a.K == TK.Float || b.K == TK.Float) return TType.Of(TK.Float);
            if (a.IsExact || b.IsExact)
            {
                // Money keeps its type only for money plus or minus money. Every other mix with an
                // exact type goes through AsDecimal and comes out as a decimal here. SQL Server
                // instead returns money for money times or divided by money or an integer, so for
                // example $2 * 3 is money there, not decimal(30,4).
                if (a.K == TK.Money && b.K == TK.Money && (op == BinaryExpressionType.Add || op == BinaryExpressionType.Subtract)) return TType.Money();
                TType x = AsDecimal(a), y = AsDecimal(b);
                int p, s;
                switch (op)
                {
                    case BinaryExpressionType.Multiply: p = x.Prec + y.Prec + 1; s = x.Scale + y.Scale; break;
                    case BinaryExpressionType.Divide: s = Math.Max(6, x.Scale + y.Prec + 1); p = x.Prec - x.Scale + y.Scale + s; break;
                    // Modulo also takes this add/subtract rule here. SQL Server types e1 % e2 with
                    // scale max(s1,s2) and precision min(p1-s1, p2-s2) + max(s1,s2), so
                    // decimal(5,2) % decimal(3,0) is decimal(5,2) there rather than decimal(6,2).
                    default: s = Math.Max(x.Scale, y.Scale); p = Math.Max(x.Prec - x.Scale, y.Prec - y.Scale) + s + 1; break;
                }
                if (p > 38) { s = Math.Max(Math.Min(s, 6), s - (p - 38)); p = 38; }
                return TType.Dec(p, s);
            }
            if (a.IsNumeric && b.IsNumeric) { var w = a.Precedence >= b.Precedence ? a : b; return w.K == TK.Bit || w.K == TK.TinyInt || w.K == TK.SmallInt ? TType.Of(TK.Int) : w; }
            return a.Precedence >= b.Precedence ? a : b;
        }

        /// <summary>SQL converting a value of type 'from' to type 'to' (CAST/CONVERT and stores into typed columns).</summary>
        string Conv(string sql, TType from, TType to, string style = null, bool store = false)
        {
            if (from.K == TK.Null) return "NULL";
            if (to.K == TK.Unknown) return sql;
            if (from.K == to.K && !to.IsExact && to.K != TK.Bit && (!to.IsString || (!store && (to.Len < 0 || (from.Len > 0 && from.Len <= to.Len))) || store)) return sql;
            if (to.IsInteger && (to.K != TK.Bit || from.K == TK.Bit) && from.IsInteger) return sql;
            if (to.K == TK.DateTime && from.K == TK.Date) return sql;
            if (to.K == TK.Float && from.IsNumeric) return $"CAST({sql} AS REAL)";
            string fromDecl = from.K == TK.Unknown ? "" : from.Declared;
            return $"tsql_conv({sql}, '{fromDecl}', '{to.Declared}', {style ?? "NULL"})";
        }

        /// <summary>Harmonises the two sides of a comparison as SQL Server's implicit conversions would.</summary>
        void Harmonize(ref string a, TType ta, ref string b, TType tb)
        {
            // Pairs of strings only get COLLATE NOCASE here. That folds ASCII case but keeps
            // trailing spaces significant. SQL Server ignores trailing spaces when comparing
            // strings, so 'a' = 'a ' is true there and false here.
            if (ta.IsDate && (tb.IsString || tb.K == TK.Unknown)) b = $"tsql_dt({b})";
            else if (tb.IsDate && (ta.IsString || ta.K == TK.Unknown)) a = $"tsql_dt({a})";
            else if (ta.IsNumeric && tb.IsString) b = ta.K == TK.Bit ? Conv(b, tb, ta) : $"CAST({b} AS NUMERIC)";
            else if (tb.IsNumeric && ta.IsString) a = tb.K == TK.Bit ? Conv(a, ta, tb) : $"CAST({a} AS NUMERIC)";
            else if (ta.IsString && tb.IsString) b += " COLLATE NOCASE";
        }

        // ---------------- expressions ----------------

        /// <summary>
        /// Translates a scalar expression. With bare set, exact numbers may come back as their stored text (exact);
        /// otherwise they are REAL so that comparisons and arithmetic work.
        /// </summary>
        string X(Tx tx, ScalarExpression e, QScope sc, out TType t, bool bare = false)
        {
            switch (e)
            {
                case IntegerLiteral il:
                    {
                        // A literal above the int range is typed bigint here. SQL Server types
                        // such a constant as decimal instead, e.g. 3000000000 is numeric(10,0)
                        // there.
                        long v = long.Parse(il.Value, CultureInfo.InvariantCulture);
                        t = TType.Of(v > int.MaxValue ? TK.BigInt : TK.Int);
                        return il.Value;
                    }
                case NumericLiteral nl:
                    {
                        string v = nl.Value;
                        int dot = v.IndexOf('.');
                        int scale = dot < 0 ? 0 : v.Length - dot - 1;
                        int digits = v.Replace(".", "").TrimStart('0').Length;
                        t = TType.Dec(Math.Max(digits, scale), scale);
                        if (v.StartsWith(".")) v = "0" + v;
                        if (v.EndsWith(".")) v += "0";
                        return bare ? Lit(v) : v;
                    }
                case RealLiteral rl: t = TType.Of(TK.Float); return rl.Value;
                case MoneyLiteral ml: t = TType.Money(); { string v = ml.Value.TrimStart('$'); return bare ? Lit(v) : v; }
                case StringLiteral sl: t = TType.Str(sl.IsNational ? TK.NVarChar : TK.VarChar, Math.Max(1, sl.Value.Length)); return Lit(sl.Value);
                case NullLiteral _: t = TType.Of(TK.Null); return "NULL";
                case IdentifierLiteral idl: t = TType.Str(TK.NVarChar, Math.Max(1, idl.Value.Length)); return Lit(idl.Value);
                case BinaryLiteral bl: t = TType.Str(TK.VarBinary, -1); return "X'" + bl.Value.Substring(2) + "'";
                case DefaultLiteral _: throw new SqlError(102, "Incorrect syntax near the keyword 'DEFAULT'.");
                case VariableReference v:
                    {
                        var var = LookupVar(tx.F, v.Name);
                        t = var.Type;
                        return BindValue(tx, var.Value, t, bare);
                    }
                case GlobalVariableExpression g: return GlobalVariable(tx, g.Name, out t);
                case ColumnReferenceExpression c:
                    if (c.ColumnType == ColumnType.Wildcard) { t = TType.Unknown; return "*"; }
                    return Column(tx, c, sc, out t, bare);
                case ParenthesisExpression p: return "(" + X(tx, p.Expression, sc, out t, bare) + ")";
                case UnaryExpression u:
                    {
                        string inner = X(tx, u.Expression, sc, out t);
                        if (t.IsString) inner = $"CAST({inner} AS NUMERIC)";
                        return u.UnaryExpressionType switch
                        {
                            UnaryExpressionType.Negative => "(-" + inner + ")",
                            UnaryExpressionType.BitwiseNot => "(~" + inner + ")",
                            _ => inner
                        };
                    }
                case BinaryExpression b: return Binary(tx, b, sc, out t);
                case FunctionCall fc: return Function(tx, fc, sc, out t);
                case LeftFunctionCall lf:
                    {
                        string s = X(tx, lf.Parameters[0], sc, out var ts), n = X(tx, lf.Parameters[1], sc, out _);
                        t = ts.IsString ? ts : TType.Str(TK.VarChar, 8000);
                        return $"tsql_left({s}, {n})";
                    }
                case RightFunctionCall rf:
                    {
                        string s = X(tx, rf.Parameters[0], sc, out var ts), n = X(tx, rf.Parameters[1], sc, out _);
                        t = ts.IsString ? ts : TType.Str(TK.VarChar, 8000);
                        return $"tsql_right({s}, {n})";
                    }
                case CastCall cc:
                    {
                        string inner = X(tx, cc.Parameter, sc, out var from, true);
                        t = CastType(cc.DataType, true);
                        return NonBare(Conv(inner, from, t), t, bare);
                    }
                // TRY_CAST goes through exactly the same Conv call as CAST, with no separate
                // null-on-failure path. SQL Server returns NULL for a value that cannot be
                // converted. TRY_CONVERT below is handled the same way.
                case TryCastCall tcc:
                    {
                        string inner = X(tx, tcc.Parameter, sc, out var from, true);
                        t = CastType(tcc.DataType, true);
                        return NonBare(Conv(inner, from, t), t, bare);
                    }
                case ConvertCall cv:
                    {
                        string inner = X(tx, cv.Parameter, sc, out var from, true);
                        t = CastType(cv.DataType, true);
                        string style = cv.Style == null ? null : X(tx, cv.Style, sc, out _);
                        return NonBare(Conv(inner, from, t, style), t, bare);
                    }
                case TryConvertCall tcv:
                    {
                        string inner = X(tx, tcv.Parameter, sc, out var from, true);
                        t = CastType(tcv.DataType, true);
                        string style = tcv.Style == null ? null : X(tx, tcv.Style, sc, out _);
                        return NonBare(Conv(inner, from, t, style), t, bare);
                    }
                case SearchedCaseExpression sce:
                    {
                        var parts = new List<(string, string, TType)>();
                        TType rt = null;
                        foreach (var w in sce.WhenClauses)
                        {
                            string cond = P(tx, w.WhenExpression, sc);
                            string then = X(tx, w.ThenExpression, sc, out var tt);
                            parts.Add((cond, then, tt)); rt = Wider(rt, tt);
                        }
                        string els = null; TType et = null;
                        if (sce.ElseExpression != null) { els = X(tx, sce.ElseExpression, sc, out et); rt = Wider(rt, et); }
                        t = rt ?? TType.Of(TK.Int);
                        var rtt = t;
                        string body = string.Concat(parts.Select(p => $" WHEN {p.Item1} THEN {CaseBranch(p.Item2, p.Item3, rtt)}"));
                        return $"(CASE{body}{(els != null ? " ELSE " + CaseBranch(els, et, rtt) : "")} END)";
                    }
                case SimpleCaseExpression sce:
                    {
                        string input = X(tx, sce.InputExpression, sc, out var ti);
                        var parts = new List<(string, string, TType)>();
                        TType rt = null;
                        foreach (var w in sce.WhenClauses)
                        {
                            string a = input, b = X(tx, w.WhenExpression, sc, out var tw);
                            Harmonize(ref a, ti, ref b, tw);
                            string then = X(tx, w.ThenExpression, sc, out var tt);
                            parts.Add(($"{a} = {b}", then, tt)); rt = Wider(rt, tt);
                        }
                        string els = null; TType et = null;
                        if (sce.ElseExpression != null) { els = X(tx, sce.ElseExpression, sc, out et); rt = Wider(rt, et); }
                        t = rt ?? TType.Of(TK.Int);
                        var rtt = t;
                        string body = string.Concat(parts.Select(p => $" WHEN {p.Item1} THEN {CaseBranch(p.Item2, p.Item3, rtt)}"));
                        return $"(CASE{body}{(els != null ? " ELSE " + CaseBranch(els, et, rtt) : "")} END)";
                    }
                case CoalesceExpression ce:
                    {
                        var items = ce.Expressions.Select(x => (X(tx, x, sc, out var tt), tt)).ToList();
                        TType rt = null;
                        foreach (var it in items) rt = Wider(rt, it.tt);
                        t = rt ?? TType.Of(TK.Int);
                        var rtt = t;
                        return "coalesce(" + string.Join(", ", items.Select(i => CaseBranch(i.Item1, i.tt, rtt))) + ")";
                    }
                case NullIfExpression ni:
                    {
                        string a = X(tx, ni.FirstExpression, sc, out t), b = X(tx, ni.SecondExpression, sc, out var tb);
                        string a2 = a; Harmonize(ref a2, t, ref b, tb);
                        return $"nullif({a}, {b})";
                    }
                case IIfCall iif:
                    {
                        string cond = P(tx, iif.Predicate, sc);
                        string a = X(tx, iif.ThenExpression, sc, out var ta), b = X(tx, iif.ElseExpression, sc, out var tb);
                        t = Wider(ta, tb);
                        return $"(CASE WHEN {cond} THEN {CaseBranch(a, ta, t)} ELSE {CaseBranch(b, tb, t)} END)";
                    }
                case ScalarSubquery sq:
                    {
                        string inner = Query(tx, sq.QueryExpression, sc, out var cols);
                        t = cols.Count > 0 ? cols[0].Type : TType.Unknown;
                        if (t.IsExact && !bare) return $"CAST(({inner}) AS REAL)";
                        return "(" + inner + ")";
                    }
                case ParameterlessCall pc:
                    switch (pc.ParameterlessCallType)
                    {
                        case ParameterlessCallType.CurrentTimestamp: t = TType.Of(TK.DateTime); return "tsql_now()";
                        default: t = TType.Str(TK.NVarChar, 128); return tx.Bind(S.User);
                    }
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support the expression {e.GetType().Name}.");
        }

        static string NonBare(string sql, TType t, bool bare) => t.IsExact && !bare ? $"CAST({sql} AS REAL)" : sql;

        string CaseBranch(string sql, TType from, TType to)
        {
            if (from == null) return sql;
            if (to.IsDate && (from.IsString || from.K == TK.Unknown)) return $"tsql_dt({sql})";
            if (to.IsNumeric && from.IsString) return $"CAST({sql} AS NUMERIC)";
            return sql;
        }

        string BindValue(Tx tx, object value, TType t, bool bare)
        {
            if (value == null) return tx.Bind(null);
            if (t.IsExact && !bare) return tx.Bind((double)Convert.ToDecimal(value));
            return tx.Bind(TType.ToSqlite(value));
        }

        string GlobalVariable(Tx tx, string name, out TType t)
        {
            switch (name.ToUpperInvariant())
            {
                case "@@ROWCOUNT": t = TType.Of(TK.Int); return tx.Bind((long)RowCount);
                case "@@IDENTITY": t = TType.Dec(38, 0); return tx.Bind(tx.F?.ScopeIdentity is decimal d ? (object)(double)d : null);
                case "@@TRANCOUNT": t = TType.Of(TK.Int); return tx.Bind((long)S.TranCount);
                case "@@ERROR": t = TType.Of(TK.Int); return tx.Bind((long)_lastError);
                case "@@SPID": t = TType.Of(TK.SmallInt); return tx.Bind((long)S.Spid);
                case "@@SERVERNAME": t = TType.Str(TK.NVarChar, 128); return tx.Bind(Server.Name);
                // A fixed text here, whereas SQL Server reports the build and edition actually
                // running.
                case "@@VERSION": t = TType.Str(TK.NVarChar, 300); return tx.Bind("Microsoft SQL Server 2014 (stand-in on SQLite)");
                // Always -1 here. SQL Server gives the outcome of the last cursor FETCH in the
                // session: 0 when a row was returned.
                case "@@FETCH_STATUS": t = TType.Of(TK.Int); return tx.Bind(-1L);
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support {name}.");
        }

        string Column(Tx tx, ColumnReferenceExpression c, QScope sc, out TType t, bool bare)
        {
            var ids = c.MultiPartIdentifier.Identifiers;
            string col = ids[ids.Count - 1].Value;
            string qual = ids.Count >= 2 ? ids[ids.Count - 2].Value : null;
            for (var s = sc; s != null; s = s.Outer)
            {
                // The first source that has the column wins, even if a later source at the same
                // level has it too. SQL Server raises error 209 (ambiguous column name) for an
                // unqualified name found in more than one source.
                foreach (var src in s.Sources)
                {
                    if (qual != null && !string.Equals(src.Alias, qual, StringComparison.OrdinalIgnoreCase)) continue;
                    var ci = src.Cols.FirstOrDefault(x => string.Equals(x.Name, col, StringComparison.OrdinalIgnoreCase));
                    if (ci == null) continue;
                    t = ci.Type;
                    string sql = Q(src.Alias) + "." + Q(ci.Name);
                    return t.IsExact && !bare ? $"CAST({sql} AS REAL)" : sql;
                }
                // Select-list aliases are found here wherever Spec has set SelectItems, and it
                // sets them before translating WHERE, GROUP BY and HAVING. SQL Server accepts a
                // select alias only in ORDER BY and reports error 207 elsewhere.
                if (qual == null && s.SelectItems != null)
                {
                    var item = s.SelectItems.FirstOrDefault(x => string.Equals(x.Name, col, StringComparison.OrdinalIgnoreCase));
                    if (item != null) { t = item.Type; return t.IsExact && !bare ? $"CAST({Q(item.Name)} AS REAL)" : Q(item.Name); }
                }
            }
            if (qual != null && !(sc?.Sources.Any(x => string.Equals(x.Alias, qual, StringComparison.OrdinalIgnoreCase)) ?? false))
                throw new SqlError(4104, $"The multi-part identifier \"{string.Join(".", ids.Select(i => i.Value))}\" could not be bound.");
            throw new SqlError(207, $"Invalid column name '{col}'.");
        }

        string Binary(Tx tx, BinaryExpression b, QScope sc, out TType t)
        {
            string x = X(tx, b.FirstExpression, sc, out var ta), y = X(tx, b.SecondExpression, sc, out var tb);
            if (b.BinaryExpressionType == BinaryExpressionType.Add)
            {
                bool sa = ta.IsString, sb = tb.IsString;
                bool na = ta.K == TK.Null || ta.K == TK.Unknown, nb = tb.K == TK.Null || tb.K == TK.Unknown;
                if ((sa && (sb || nb)) || (sb && na))
                {
                    t = TType.Str(ta.K == TK.NVarChar || tb.K == TK.NVarChar ? TK.NVarChar : TK.VarChar, ta.Len < 0 || tb.Len < 0 || !sa || !sb ? -1 : Math.Min(8000, ta.Len + tb.Len));
                    return $"({x} || {y})";
                }
                if (ta.IsDate && tb.IsNumeric) { t = ta; return $"tsql_dateadd('day', {y}, {x})"; }
                if (tb.IsDate && ta.IsNumeric) { t = tb; return $"tsql_dateadd('day', {x}, {y})"; }
            }
            if (b.BinaryExpressionType == BinaryExpressionType.Subtract && ta.IsDate && tb.IsNumeric) { t = ta; return $"tsql_dateadd('day', -({y}), {x})"; }
            if (ta.IsString) { x = $"CAST({x} AS NUMERIC)"; ta = tb.IsNumeric ? tb : TType.Of(TK.Int); }
            if (tb.IsString) { y = $"CAST({y} AS NUMERIC)"; tb = ta.IsNumeric ? ta : TType.Of(TK.Int); }
            t = Arith(ta, tb, b.BinaryExpressionType);
            // ^ raises an error here, while SQL Server supports it as bitwise exclusive OR on
            // integers.
            string op = b.BinaryExpressionType switch
            {
                BinaryExpressionType.Add => "+", BinaryExpressionType.Subtract => "-", BinaryExpressionType.Multiply => "*",
                BinaryExpressionType.Divide => "/", BinaryExpressionType.Modulo => "%", BinaryExpressionType.BitwiseAnd => "&",
                BinaryExpressionType.BitwiseOr => "|", _ => throw new SqlError(50000, "Bitwise XOR is not supported by the stand-in.")
            };
            if (op == "/" && t.IsExact) x = $"CAST({x} AS REAL)";
            return $"({x} {op} {y})";
        }

        static string DatePartName(ScalarExpression e) => e switch
        {
            ColumnReferenceExpression c => c.MultiPartIdentifier.Identifiers.Last().Value,
            StringLiteral s => s.Value,
            IdentifierLiteral i => i.Value,
            _ => FragmentText(e).Trim()
        };

        string Function(Tx tx, FunctionCall fc, QScope sc, out TType t)
        {
            string name = fc.FunctionName.Value.ToUpperInvariant();
            var ps = fc.Parameters;
            string A(int i) => X(tx, ps[i], sc, out _);
            string Arg(int i, out TType at) => X(tx, ps[i], sc, out at);
            string DateArg(int i) { string s = X(tx, ps[i], sc, out var dt); return dt.IsDate ? s : $"tsql_dt({s})"; }
            string over = fc.OverClause == null ? "" : Over(tx, fc.OverClause, sc);
            string distinct = fc.UniqueRowFilter == UniqueRowFilter.Distinct ? "DISTINCT " : "";
            if (fc.CallTarget != null && !(fc.CallTarget is MultiPartIdentifierCallTarget))
                throw new SqlError(50000, $"The SQL Server stand-in does not support the function call {name}.");
            // Every schema-qualified call such as dbo.f(x) fails with 4121 here, whether or not a
            // function of that name exists. SQL Server calls user-defined scalar functions written
            // this way.
            if (fc.CallTarget is MultiPartIdentifierCallTarget)
                throw new SqlError(4121, $"Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo.{fc.FunctionName.Value}\", or the name is ambiguous.");
            switch (name)
            {
                case "COUNT": case "COUNT_BIG":
                    t = TType.Of(name == "COUNT" ? TK.Int : TK.BigInt);
                    return $"count({distinct}{A(0)}){over}";
                case "SUM":
                    {
                        string a = Arg(0, out var at);
                        t = at.K == TK.Decimal ? TType.Dec(38, at.Scale) : at.K == TK.Money ? TType.Money() : at.K == TK.BigInt ? at :
                            at.K == TK.Float ? at : at.K == TK.Unknown ? at : TType.Of(TK.Int);
                        return $"sum({distinct}{a}){over}";
                    }
                case "AVG":
                    {
                        string a = Arg(0, out var at);
                        if (at.IsInteger) { t = at.K == TK.BigInt ? at : TType.Of(TK.Int); return $"CAST(avg({distinct}{a}){over} AS INTEGER)"; }
                        t = at.K == TK.Decimal ? TType.Dec(38, Math.Max(6, (int)at.Scale)) : at.K == TK.Money ? TType.Money() : at;
                        return $"avg({distinct}{a}){over}";
                    }
                case "MIN": case "MAX":
                    {
                        string a = Arg(0, out t);
                        return $"{name.ToLowerInvariant()}({distinct}{a}){over}";
                    }
                case "ROW_NUMBER": case "RANK": case "DENSE_RANK":
                    t = TType.Of(TK.BigInt); return $"{name.ToLowerInvariant()}(){over}";
                case "ISNULL":
                    {
                        string a = Arg(0, out var ta), b = Arg(1, out var tb);
                        t = ta.K == TK.Null ? tb : ta;
                        return $"ifnull({a}, {CaseBranch(b, tb, t)})";
                    }
                // SYSDATETIME and SYSUTCDATETIME are typed datetime here. In SQL Server they
                // return datetime2(7), with finer precision than datetime.
                case "GETDATE": case "SYSDATETIME": case "CURRENT_TIMESTAMP": t = TType.Of(TK.DateTime); return "tsql_now()";
                case "GETUTCDATE": case "SYSUTCDATETIME": t = TType.Of(TK.DateTime); return "tsql_utcnow()";
                case "DATEADD":
                    {
                        string d = X(tx, ps[2], sc, out var dt);
                        t = dt.K == TK.Date ? dt : TType.Of(TK.DateTime);
                        return $"tsql_dateadd({Lit(DatePartName(ps[0]))}, {A(1)}, {d})";
                    }
                case "DATEDIFF": t = TType.Of(TK.Int); return $"tsql_datediff({Lit(DatePartName(ps[0]))}, {DateArg(1)}, {DateArg(2)})";
                case "DATEPART": t = TType.Of(TK.Int); return $"tsql_datepart({Lit(DatePartName(ps[0]))}, {DateArg(1)})";
                case "DATENAME": t = TType.Str(TK.NVarChar, 30); return $"tsql_datename({Lit(DatePartName(ps[0]))}, {DateArg(1)})";
                case "YEAR": case "MONTH": case "DAY": t = TType.Of(TK.Int); return $"tsql_datepart('{name.ToLowerInvariant()}', {DateArg(0)})";
                case "DATEFROMPARTS":
                    t = TType.Of(TK.Date);
                    return $"tsql_dt(printf('%04d-%02d-%02d', {A(0)}, {A(1)}, {A(2)}))";
                case "EOMONTH":
                    t = TType.Of(TK.Date);
                    return $"tsql_conv(tsql_dateadd('day', -1, tsql_dateadd('month', 1, tsql_dateadd('day', 1 - tsql_datepart('day', {DateArg(0)}), {DateArg(0)}))), 'datetime', 'date', NULL)";
                case "LEN": t = TType.Of(TK.Int); return $"tsql_len({A(0)})";
                // This counts the bytes of the value's SQLite text or blob form. SQL Server counts
                // two bytes per nvarchar character and the fixed storage size for other types. For
                // example, an int is 4 there but the number of its digits here, and N'abc' is 6
                // there but 3 here.
                case "DATALENGTH": t = TType.Of(TK.Int); return $"length(CAST({A(0)} AS BLOB))";
                // SQLite's built-in upper and lower change only ASCII letters, while SQL Server's
                // UPPER and LOWER also convert accented and other non-ASCII letters.
                case "LTRIM": case "RTRIM": case "UPPER": case "LOWER": case "TRIM":
                    {
                        string a = Arg(0, out var at);
                        t = at.IsString ? at : TType.Str(TK.VarChar, 8000);
                        return $"{name.ToLowerInvariant()}({a})";
                    }
                case "SUBSTRING":
                    {
                        string a = Arg(0, out var at);
                        t = at.IsString ? at : TType.Str(TK.VarChar, 8000);
                        return $"tsql_substring({a}, {A(1)}, {A(2)})";
                    }
                case "REPLACE":
                    {
                        string a = Arg(0, out var at);
                        t = at.IsString && at.Len > 0 ? TType.Str(at.K, 8000) : TType.Str(at.K == TK.NVarChar ? TK.NVarChar : TK.VarChar, -1);
                        return $"tsql_replace({a}, {A(1)}, {A(2)})";
                    }
                case "CHARINDEX": t = TType.Of(TK.Int); return $"tsql_charindex({A(0)}, {A(1)}, {(ps.Count > 2 ? A(2) : "NULL")})";
                case "REPLICATE": t = TType.Str(TK.VarChar, 8000); return $"tsql_replicate({A(0)}, {A(1)})";
                case "SPACE": t = TType.Str(TK.VarChar, 8000); return $"tsql_space({A(0)})";
                case "CONCAT": t = TType.Str(TK.NVarChar, -1); return "tsql_concat(" + string.Join(", ", ps.Select((p, i) => Conv(X(tx, p, sc, out var pt, true), pt, TType.Str(TK.NVarChar, -1)))) + ")";
                case "ROUND":
                    {
                        string a = Arg(0, out t);
                        return $"tsql_round({a}, {A(1)}, {(ps.Count > 2 ? A(2) : "NULL")})";
                    }
                case "ABS": { string a = Arg(0, out t); return $"abs({a})"; }
                case "FLOOR": case "CEILING": case "SIGN": { string a = Arg(0, out t); if (t.K == TK.Decimal) t = TType.Dec(t.Prec, 0); return $"tsql_{name.ToLowerInvariant()}({a})"; }
                case "SQRT": t = TType.Of(TK.Float); return $"tsql_sqrt({A(0)})";
                case "POWER": { string a = Arg(0, out t); if (t.IsInteger) t = TType.Of(TK.Int); return $"tsql_power({a}, {A(1)})"; }
                case "NEWID": t = TType.Of(TK.Guid); return "tsql_newid()";
                case "ISNUMERIC": t = TType.Of(TK.Int); return $"tsql_isnumeric({A(0)})";
                case "ISDATE": t = TType.Of(TK.Int); return $"tsql_isdate({A(0)})";
                case "SCOPE_IDENTITY": t = TType.Dec(38, 0); return tx.Bind(tx.F?.ScopeIdentity is decimal si ? (object)(double)si : null);
                case "IDENT_CURRENT":
                    {
                        t = TType.Dec(38, 0);
                        string table = ObjectName(TType.ToText(Eval(ps[0], tx.F ?? new Frame(), out _)));
                        using var cmd = Command(new Tx(this, null), $"SELECT seq FROM sqlite_sequence WHERE name = {Lit(table)} COLLATE NOCASE");
                        object v = null;
                        try { v = cmd.ExecuteScalar(); } catch (SqliteException) { }
                        return tx.Bind(v is DBNull ? null : v);
                    }
                case "OBJECT_ID":
                    {
                        t = TType.Of(TK.Int);
                        // Only the name argument is read. A second argument naming the object
                        // type, such as N'U', is ignored, whereas SQL Server returns NULL when the
                        // object is not of that type.
                        string objName = TType.ToText(Eval(ps[0], tx.F ?? new Frame(), out _));
                        if (objName == null) return "NULL";
                        string n = ObjectName(objName);
                        bool exists = n.StartsWith("#") ? S.TempTables.ContainsKey(n) : Catalog.TableName(S.Db, n) != null || Catalog.ProcExists(S.Db, n);
                        return exists ? Catalog.ObjectId(n).ToString(CultureInfo.InvariantCulture) : "NULL";
                    }
                case "COL_LENGTH":
                    {
                        t = TType.Of(TK.SmallInt);
                        string table = ObjectName(TType.ToText(Eval(ps[0], tx.F ?? new Frame(), out _)));
                        string column = TType.ToText(Eval(ps[1], tx.F ?? new Frame(), out _));
                        var ci = Catalog.Columns(S.Db, table).FirstOrDefault(c => string.Equals(c.Name, column, StringComparison.OrdinalIgnoreCase));
                        if (ci == null) return "NULL";
                        // Decimal columns report 9 bytes at any precision here; SQL Server gives
                        // 5, 9, 13 or 17 by precision, e.g. 5 for decimal(9,2). date falls to the
                        // default 4, where SQL Server reports 3.
                        int len = ci.Type.K switch { TK.NVarChar => ci.Type.Len < 0 ? -1 : ci.Type.Len * 2, TK.VarChar => ci.Type.Len, TK.BigInt or TK.Float or TK.DateTime or TK.Money => 8, TK.Bit or TK.TinyInt => 1, TK.SmallInt => 2, TK.Guid => 16, TK.Decimal => 9, _ => 4 };
                        return len.ToString(CultureInfo.InvariantCulture);
                    }
                case "DB_NAME": t = TType.Str(TK.NVarChar, 128); return tx.Bind(S.Database);
                case "DB_ID": t = TType.Of(TK.Int); return tx.Bind((long)(Catalog.Databases().FindIndex(d => string.Equals(d, S.Database, StringComparison.OrdinalIgnoreCase)) + 1));
                case "USER_NAME": case "SUSER_SNAME": case "SUSER_NAME": case "CURRENT_USER": case "SYSTEM_USER":
                    t = TType.Str(TK.NVarChar, 128); return tx.Bind(S.User);
                // A fixed name here, whereas SQL Server returns the workstation name that the
                // client sent when connecting.
                case "HOST_NAME": t = TType.Str(TK.NVarChar, 128); return tx.Bind("localhost");
                case "ERROR_MESSAGE": t = TType.Str(TK.NVarChar, 4000); return tx.Bind(CaughtError(tx)?.Message);
                case "ERROR_NUMBER": t = TType.Of(TK.Int); return tx.Bind(CaughtError(tx) is SqlError e1 ? (object)(long)e1.Number : null);
                case "ERROR_SEVERITY": t = TType.Of(TK.Int); return tx.Bind(CaughtError(tx) is SqlError e2 ? (object)(long)e2.Class : null);
                case "ERROR_STATE": t = TType.Of(TK.Int); return tx.Bind(CaughtError(tx) is SqlError e3 ? (object)(long)e3.State : null);
                case "ERROR_LINE": t = TType.Of(TK.Int); return tx.Bind(CaughtError(tx) != null ? (object)(long)_errorLine : null);
                case "ERROR_PROCEDURE": t = TType.Str(TK.NVarChar, 128); return tx.Bind(CaughtError(tx) != null ? tx.F?.ProcName : null);
            }
            throw new SqlError(195, $"'{fc.FunctionName.Value}' is not a recognized built-in function name.", 15);
        }

        static SqlError CaughtError(Tx tx) => tx.F?.Caught;

        string Over(Tx tx, OverClause o, QScope sc)
        {
            var parts = new List<string>();
            if (o.Partitions.Count > 0) parts.Add("PARTITION BY " + string.Join(", ", o.Partitions.Select(p => X(tx, p, sc, out _))));
            if (o.OrderByClause != null) parts.Add(OrderBy(tx, o.OrderByClause, sc));
            return " OVER (" + string.Join(" ", parts) + ")";
        }

        string OrderBy(Tx tx, OrderByClause ob, QScope sc) =>
            "ORDER BY " + string.Join(", ", ob.OrderByElements.Select(el =>
                (el.Expression is IntegerLiteral il ? il.Value : X(tx, el.Expression, sc, out _)) + (el.SortOrder == SortOrder.Descending ? " DESC" : "")));

        // ---------------- predicates ----------------

        string P(Tx tx, BooleanExpression b, QScope sc)
        {
            switch (b)
            {
                case BooleanComparisonExpression c:
                    {
                        string x = X(tx, c.FirstExpression, sc, out var ta), y = X(tx, c.SecondExpression, sc, out var tb);
                        Harmonize(ref x, ta, ref y, tb);
                        string op = c.ComparisonType switch
                        {
                            BooleanComparisonType.Equals => "=", BooleanComparisonType.GreaterThan => ">", BooleanComparisonType.LessThan => "<",
                            BooleanComparisonType.GreaterThanOrEqualTo => ">=", BooleanComparisonType.LessThanOrEqualTo => "<=",
                            BooleanComparisonType.NotLessThan => ">=", BooleanComparisonType.NotGreaterThan => "<=", _ => "<>"
                        };
                        return $"({x} {op} {y})";
                    }
                case BooleanBinaryExpression bb:
                    return $"({P(tx, bb.FirstExpression, sc)} {(bb.BinaryExpressionType == BooleanBinaryExpressionType.And ? "AND" : "OR")} {P(tx, bb.SecondExpression, sc)})";
                case BooleanNotExpression n: return $"(NOT {P(tx, n.Expression, sc)})";
                case BooleanParenthesisExpression p: return "(" + P(tx, p.Expression, sc) + ")";
                case BooleanIsNullExpression isn: return $"({X(tx, isn.Expression, sc, out _)} IS {(isn.IsNot ? "NOT " : "")}NULL)";
                case LikePredicate lp:
                    {
                        // The pattern is handed to SQLite's LIKE, which knows only % and _. SQL
                        // Server also treats [abc], [a-z] and [^abc] as character classes, so such
                        // patterns match differently here.
                        string x = X(tx, lp.FirstExpression, sc, out var tx1), y = X(tx, lp.SecondExpression, sc, out _);
                        if (tx1.IsExact || tx1.IsInteger) x = Conv(x, tx1, TType.Str(TK.VarChar, -1));
                        string esc = lp.EscapeExpression != null ? " ESCAPE " + X(tx, lp.EscapeExpression, sc, out _) : "";
                        return $"({x} {(lp.NotDefined ? "NOT " : "")}LIKE {y}{esc})";
                    }
                case InPredicate ip:
                    {
                        string x = X(tx, ip.Expression, sc, out var ta);
                        string list;
                        if (ip.Subquery != null) list = Query(tx, ip.Subquery.QueryExpression, sc, out _);
                        else list = string.Join(", ", ip.Values.Select(v =>
                        {
                            string xx = x, y = X(tx, v, sc, out var tb);
                            Harmonize(ref xx, ta, ref y, tb);
                            return y;
                        }));
                        if (ta.IsString && ip.Subquery == null) x += " COLLATE NOCASE";
                        return $"({x} {(ip.NotDefined ? "NOT " : "")}IN ({list}))";
                    }
                case BooleanTernaryExpression bt:
                    {
                        string x = X(tx, bt.FirstExpression, sc, out var ta), lo = X(tx, bt.SecondExpression, sc, out var tl), hi = X(tx, bt.ThirdExpression, sc, out var th);
                        string x1 = x, x2 = x;
                        Harmonize(ref x1, ta, ref lo, tl); Harmonize(ref x2, ta, ref hi, th);
                        return $"({x1} {(bt.TernaryExpressionType == BooleanTernaryExpressionType.NotBetween ? "NOT " : "")}BETWEEN {lo} AND {hi})";
                    }
                case ExistsPredicate ep: return $"(EXISTS ({Query(tx, ep.Subquery.QueryExpression, sc, out _)}))";
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support the condition {b.GetType().Name}.");
        }

        // ---------------- queries ----------------

        string Query(Tx tx, QueryExpression q, QScope outer, out List<ResultColumn> cols, List<TType> targetTypes = null, List<string> assignTo = null)
        {
            switch (q)
            {
                case QuerySpecification qs: return Spec(tx, qs, outer, out cols, targetTypes, assignTo);
                case QueryParenthesisExpression qp:
                    {
                        string inner = Query(tx, qp.QueryExpression, outer, out cols, targetTypes, assignTo);
                        return $"SELECT * FROM ({inner})";
                    }
                case BinaryQueryExpression bq:
                    {
                        string a = Query(tx, bq.FirstQueryExpression, outer, out cols, targetTypes);
                        string b = Query(tx, bq.SecondQueryExpression, outer, out var cols2, targetTypes);
                        for (int i = 0; i < cols.Count && i < cols2.Count; i++) cols[i] = new ResultColumn(cols[i].Name, Wider(cols[i].Type, cols2[i].Type));
                        string op = bq.BinaryQueryExpressionType switch
                        {
                            BinaryQueryExpressionType.Union => bq.All ? "UNION ALL" : "UNION",
                            BinaryQueryExpressionType.Except => "EXCEPT", _ => "INTERSECT"
                        };
                        string sql = $"{Compound(a)} {op} {Compound(b)}";
                        if (bq.OrderByClause != null)
                        {
                            var sc = new QScope { Outer = outer, SelectItems = cols };
                            sql += " " + OrderBy(tx, bq.OrderByClause, sc);
                        }
                        return sql;
                    }
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support the query {q.GetType().Name}.");
        }

        static string Compound(string select) => select.Contains(" ORDER BY ") || select.Contains(" LIMIT ") ? $"SELECT * FROM ({select})" : select;

        string Spec(Tx tx, QuerySpecification qs, QScope outer, out List<ResultColumn> cols, List<TType> targetTypes, List<string> assignTo)
        {
            var sc = new QScope { Outer = outer };
            string from = qs.FromClause == null ? null : string.Join(", ", qs.FromClause.TableReferences.Select(tr => TableRef(tx, tr, sc)));
            cols = new List<ResultColumn>();
            var items = new List<string>();
            foreach (var el in qs.SelectElements)
            {
                switch (el)
                {
                    case SelectStarExpression star:
                        {
                            string qual = star.Qualifier?.Identifiers.Last().Value;
                            var srcs = sc.Sources.Where(s => qual == null || string.Equals(s.Alias, qual, StringComparison.OrdinalIgnoreCase)).ToList();
                            if (qual != null && srcs.Count == 0) throw new SqlError(4104, $"The multi-part identifier \"{qual}\" could not be bound.");
                            foreach (var s in srcs)
                                foreach (var ci in s.Cols)
                                {
                                    items.Add(Q(s.Alias) + "." + Q(ci.Name));
                                    cols.Add(new ResultColumn(ci.Name, ci.Type));
                                }
                            break;
                        }
                    case SelectScalarExpression ss:
                        {
                            string sql = X(tx, ss.Expression, sc, out var t, true);
                            string name = ss.ColumnName?.Value ?? (ss.Expression is ColumnReferenceExpression cr ? cr.MultiPartIdentifier.Identifiers.Last().Value : "");
                            items.Add(sql + (name.Length > 0 ? " AS " + Q(name) : ""));
                            cols.Add(new ResultColumn(name, t));
                            break;
                        }
                    case SelectSetVariable sv:
                        {
                            if (assignTo == null) throw new SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.");
                            string sql = X(tx, sv.Expression, sc, out var t, true);
                            items.Add(sql);
                            cols.Add(new ResultColumn(sv.Variable.Name, t));
                            assignTo.Add(sv.Variable.Name);
                            break;
                        }
                }
            }
            if (targetTypes != null)
            {
                if (targetTypes.Count != items.Count) throw new SqlError(120, "The select list for the INSERT statement contains fewer or more items than the insert list. The number of SELECT values must match the number of INSERT columns.");
                for (int i = 0; i < items.Count; i++) items[i] = Conv(StripAlias(items[i], cols[i].Name), cols[i].Type, targetTypes[i], null, true) + (cols[i].Name.Length > 0 ? " AS " + Q(cols[i].Name) : "");
            }
            sc.SelectItems = cols;
            var sb = new System.Text.StringBuilder("SELECT ");
            if (qs.UniqueRowFilter == UniqueRowFilter.Distinct) sb.Append("DISTINCT ");
            sb.Append(string.Join(", ", items));
            if (from != null) sb.Append(" FROM ").Append(from);
            if (qs.WhereClause != null) sb.Append(" WHERE ").Append(P(tx, qs.WhereClause.SearchCondition, sc));
            if (qs.GroupByClause != null)
                sb.Append(" GROUP BY ").Append(string.Join(", ", qs.GroupByClause.GroupingSpecifications.Select(g =>
                    g is ExpressionGroupingSpecification eg ? X(tx, eg.Expression, sc, out _) : throw new SqlError(50000, "Only plain GROUP BY is supported by the stand-in."))));
            if (qs.HavingClause != null) sb.Append(" HAVING ").Append(P(tx, qs.HavingClause.SearchCondition, sc));
            if (qs.OrderByClause != null) sb.Append(" ").Append(OrderBy(tx, qs.OrderByClause, sc));
            // WITH TIES is not checked, so it becomes a plain LIMIT. SQL Server also returns rows
            // that tie with the last one on the ORDER BY columns.
            if (qs.TopRowFilter != null)
            {
                if (qs.TopRowFilter.Percent) throw new SqlError(50000, "TOP ... PERCENT is not supported by the stand-in.");
                sb.Append(" LIMIT ").Append(X(tx, qs.TopRowFilter.Expression, sc, out _));
            }
            if (qs.OffsetClause != null)
            {
                if (qs.TopRowFilter == null) sb.Append(" LIMIT ").Append(X(tx, qs.OffsetClause.FetchExpression, sc, out _));
                sb.Append(" OFFSET ").Append(X(tx, qs.OffsetClause.OffsetExpression, sc, out _));
            }
            return sb.ToString();
        }

        static string StripAlias(string item, string name)
        {
            string suffix = " AS " + Q(name);
            return name.Length > 0 && item.EndsWith(suffix) ? item.Substring(0, item.Length - suffix.Length) : item;
        }

        string TableRef(Tx tx, TableReference tr, QScope sc)
        {
            switch (tr)
            {
                case NamedTableReference nt:
                    {
                        var src = ResolveTable(tx, nt.SchemaObject, nt.Alias?.Value, out string sql);
                        sc.Sources.Add(src);
                        return sql;
                    }
                case VariableTableReference vt:
                    {
                        var tt = TableVariable(tx.F, vt.Variable.Name);
                        string alias = vt.Alias?.Value ?? vt.Variable.Name;
                        sc.Sources.Add(new Source { Alias = alias, Table = tt.SqlName, Cols = tt.Cols });
                        return $"{Q(tt.SqlName)} AS {Q(alias)}";
                    }
                case QualifiedJoin qj:
                    {
                        string a = TableRef(tx, qj.FirstTableReference, sc), b = TableRef(tx, qj.SecondTableReference, sc);
                        string kind = qj.QualifiedJoinType switch
                        {
                            QualifiedJoinType.LeftOuter => "LEFT JOIN", QualifiedJoinType.RightOuter => "RIGHT JOIN",
                            QualifiedJoinType.FullOuter => "FULL JOIN", _ => "JOIN"
                        };
                        return $"{a} {kind} {b} ON {P(tx, qj.SearchCondition, sc)}";
                    }
                case UnqualifiedJoin uj:
                    {
                        if (uj.UnqualifiedJoinType != UnqualifiedJoinType.CrossJoin) throw new SqlError(50000, "APPLY is not supported by the stand-in.");
                        return $"{TableRef(tx, uj.FirstTableReference, sc)} CROSS JOIN {TableRef(tx, uj.SecondTableReference, sc)}";
                    }
                case JoinParenthesisTableReference jp: return "(" + TableRef(tx, jp.Join, sc) + ")";
                case QueryDerivedTable qd:
                    {
                        string inner = Query(tx, qd.QueryExpression, sc.Outer, out var cols);
                        string alias = qd.Alias.Value;
                        sc.Sources.Add(new Source { Alias = alias, Cols = cols.Select(c => new ColumnInfo { Name = c.Name, Type = c.Type }).ToList() });
                        return $"({inner}) AS {Q(alias)}";
                    }
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support the table source {tr.GetType().Name}.");
        }

        Source ResolveTable(Tx tx, SchemaObjectName so, string alias, out string sql)
        {
            string name = so.BaseIdentifier.Value;
            string schema = so.SchemaIdentifier?.Value;
            alias ??= name;
            if (schema == null && tx.Ctes.TryGetValue(name, out var cteCols))
            {
                sql = $"{Q(name)} AS {Q(alias)}";
                return new Source { Alias = alias, Cols = cteCols };
            }
            if (schema != null && (schema.Equals("sys", StringComparison.OrdinalIgnoreCase) || schema.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)))
            {
                var (vsql, vcols) = Catalog.SystemView(schema, name, S.Database);
                if (vsql == null) throw new SqlError(208, $"Invalid object name '{schema}.{name}'.");
                sql = $"({vsql}) AS {Q(alias)}";
                return new Source { Alias = alias, Cols = vcols.Select(c => new ColumnInfo { Name = c.Item1, Type = c.Item2 }).ToList() };
            }
            if (name.StartsWith("#"))
            {
                if (!S.TempTables.TryGetValue(name, out var tt)) throw new SqlError(208, $"Invalid object name '{name}'.");
                sql = $"{Q(tt.SqlName)} AS {Q(alias)}";
                return new Source { Alias = alias, Table = tt.SqlName, Cols = tt.Cols };
            }
            string real = Catalog.TableName(S.Db, name) ?? throw new SqlError(208, $"Invalid object name '{(schema != null ? schema + "." : "")}{name}'.");
            sql = $"{Q(real)} AS {Q(alias)}";
            return new Source { Alias = alias, Table = real, Cols = Catalog.Columns(S.Db, real) };
        }

        TempTable TableVariable(Frame f, string name)
        {
            if (f != null && f.Vars.TryGetValue(name, out var v) && v.Value is TempTable tt) return tt;
            throw new SqlError(1087, $"Must declare the table variable \"{name}\".", 15, 2);
        }

        // ---------------- statements on data ----------------

        void Select(SelectStatement s, Frame f)
        {
            if (s.Into != null) throw new SqlError(50000, "SELECT ... INTO is not supported by the stand-in.");
            var tx = new Tx(this, f);
            var assign = new List<string>();
            string prefix = Ctes(tx, s.WithCtesAndXmlNamespaces);
            string sql = prefix + Query(tx, s.QueryExpression, null, out var cols, null, assign);
            if (assign.Count > 0)
            {
                if (assign.Count != cols.Count) throw new SqlError(141, "A SELECT statement that assigns a value to a variable must not be combined with data-retrieval operations.");
                using var cmd = Command(tx, sql);
                using var r = cmd.ExecuteReader();
                int n = 0;
                while (r.Read())
                {
                    n++;
                    for (int i = 0; i < assign.Count; i++)
                    {
                        object v = r.IsDBNull(i) ? null : r.GetValue(i);
                        Assign(f, assign[i], cols[i].Type.K == TK.Unknown ? v : cols[i].Type.Coerce(v));
                    }
                }
                RowCount = n;
                return;
            }
            var rows = new List<object[]>();
            using (var cmd = Command(tx, sql))
            using (var r = cmd.ExecuteReader())
            {
                while (r.Read())
                {
                    var row = new object[cols.Count];
                    for (int i = 0; i < cols.Count; i++) row[i] = r.IsDBNull(i) ? null : r.GetValue(i);
                    rows.Add(row);
                }
            }
            for (int i = 0; i < cols.Count; i++)
            {
                var t = cols[i].Type;
                if (t.K == TK.Unknown || t.K == TK.Null)
                {
                    var first = rows.Select(rw => rw[i]).FirstOrDefault(v => v != null);
                    t = first == null ? TType.Of(TK.Int) : TType.OfValue(first);
                    if (t.K == TK.Int && rows.Any(rw => rw[i] is long l && (l > int.MaxValue || l < int.MinValue))) t = TType.Of(TK.BigInt);
                    if (rows.Any(rw => rw[i] != null && TType.OfValue(rw[i]).K != t.K && !(TType.OfValue(rw[i]).IsInteger && t.IsInteger))) t = TType.Str(TK.NVarChar, -1);
                    cols[i] = new ResultColumn(cols[i].Name, t);
                }
                foreach (var rw in rows) rw[i] = t.Coerce(rw[i]);
            }
            W.ColMetadata(cols);
            foreach (var rw in rows) W.Row(cols, rw);
            RowCount = rows.Count;
            StatementDone(0xC1, rows.Count);
        }

        string Ctes(Tx tx, WithCtesAndXmlNamespaces w)
        {
            if (w == null || w.CommonTableExpressions.Count == 0) return "";
            var parts = new List<string>();
            foreach (var cte in w.CommonTableExpressions)
            {
                string q = Query(tx, cte.QueryExpression, null, out var cols);
                var names = cte.Columns.Count > 0 ? cte.Columns.Select(c => c.Value).ToList() : cols.Select(c => c.Name).ToList();
                tx.Ctes[cte.ExpressionName.Value] = names.Select((n, i) => new ColumnInfo { Name = n, Type = cols[i].Type }).ToList();
                parts.Add($"{Q(cte.ExpressionName.Value)} ({string.Join(", ", names.Select(Q))}) AS ({q})");
            }
            return "WITH " + string.Join(", ", parts) + " ";
        }

        (string sqlName, List<ColumnInfo> cols, string display) Target(TableReference target, Frame f)
        {
            switch (target)
            {
                case NamedTableReference nt:
                    {
                        var src = ResolveTable(new Tx(this, f), nt.SchemaObject, null, out _);
                        if (src.Table == null) throw new SqlError(50000, "System views cannot be changed.");
                        return (src.Table, src.Cols, nt.SchemaObject.BaseIdentifier.Value);
                    }
                case VariableTableReference vt:
                    {
                        var tt = TableVariable(f, vt.Variable.Name);
                        return (tt.SqlName, tt.Cols, vt.Variable.Name);
                    }
            }
            throw new SqlError(50000, $"The SQL Server stand-in does not support the target {target.GetType().Name}.");
        }

        string DefaultSql(Tx tx, ColumnInfo c)
        {
            if (c.Default == null) return "NULL";
            var parser = new TSql160Parser(true);
            var expr = parser.ParseExpression(new StringReader(c.Default), out var errors);
            if (errors.Count > 0) return "NULL";
            return Conv(X(tx, expr, null, out var t, true), t, c.Type, null, true);
        }

        void Insert(InsertSpecification spec, Frame f, WithCtesAndXmlNamespaces ctes)
        {
            if (spec.OutputClause != null || spec.OutputIntoClause != null) throw new SqlError(50000, "INSERT ... OUTPUT is not supported by the stand-in.");
            var (table, meta, display) = Target(spec.Target, f);
            var tx = new Tx(this, f);
            string prefix = Ctes(tx, ctes);
            List<ColumnInfo> targets;
            // Listed columns may include an identity column, and its value is then inserted as
            // given. SQL Server refuses this with error 544 unless IDENTITY_INSERT is ON for the
            // table.
            if (spec.Columns.Count > 0)
                targets = spec.Columns.Select(c =>
                {
                    string n = c.MultiPartIdentifier.Identifiers.Last().Value;
                    return meta.FirstOrDefault(m => string.Equals(m.Name, n, StringComparison.OrdinalIgnoreCase))
                           ?? throw new SqlError(207, $"Invalid column name '{n}'.");
                }).ToList();
            else targets = meta.Where(m => !m.Identity).ToList();
            var defaults = meta.Where(m => !m.Identity && m.Default != null && !targets.Contains(m)).ToList();
            var allCols = targets.Concat(defaults).Select(c => Q(c.Name)).ToList();
            string colList = allCols.Count > 0 ? "(" + string.Join(", ", allCols) + ")" : "";
            string sql;
            switch (spec.InsertSource)
            {
                case ValuesInsertSource vs when vs.IsDefaultValues:
                    sql = defaults.Count == 0 ? $"INSERT INTO {Q(table)} DEFAULT VALUES"
                        : $"INSERT INTO {Q(table)} ({string.Join(", ", defaults.Select(d => Q(d.Name)))}) VALUES ({string.Join(", ", defaults.Select(d => DefaultSql(tx, d)))})";
                    break;
                case ValuesInsertSource vs:
                    {
                        var rows = new List<string>();
                        foreach (var row in vs.RowValues)
                        {
                            if (row.ColumnValues.Count != targets.Count)
                                throw new SqlError(109, "There are more columns in the INSERT statement than values specified in the VALUES clause. The number of values in the VALUES clause must match the number of columns specified in the INSERT statement.");
                            var vals = new List<string>();
                            for (int i = 0; i < targets.Count; i++)
                            {
                                var e = row.ColumnValues[i];
                                if (e is DefaultLiteral) vals.Add(DefaultSql(tx, targets[i]));
                                else vals.Add(Conv(X(tx, e, null, out var t, true), t, targets[i].Type, null, true));
                            }
                            vals.AddRange(defaults.Select(d => DefaultSql(tx, d)));
                            rows.Add("(" + string.Join(", ", vals) + ")");
                        }
                        sql = $"INSERT INTO {Q(table)} {colList} VALUES {string.Join(", ", rows)}";
                        break;
                    }
                case SelectInsertSource ss:
                    {
                        string q = Query(tx, ss.Select, null, out _, targets.Select(c => c.Type).ToList());
                        if (defaults.Count > 0) q = $"SELECT *, {string.Join(", ", defaults.Select(d => DefaultSql(tx, d)))} FROM ({q})";
                        sql = $"INSERT INTO {Q(table)} {colList} {q}";
                        break;
                    }
                case ExecuteInsertSource es:
                    throw new SqlError(50000, "INSERT ... EXEC is not supported by the stand-in.");
                default:
                    throw new SqlError(50000, "Unsupported INSERT source.");
            }
            int n = NonQuery(tx, prefix + sql);
            RowCount = n;
            if (n > 0 && meta.Any(m => m.Identity))
            {
                using var cmd = Command(new Tx(this, f), "SELECT last_insert_rowid()");
                f.ScopeIdentity = Convert.ToDecimal(cmd.ExecuteScalar());
            }
            StatementDone(0xC3, n);
        }

        string SetClauses(Tx tx, IList<SetClause> clauses, List<ColumnInfo> meta, QScope sc)
        {
            var sets = new List<string>();
            foreach (var c in clauses)
            {
                // Variable assignments such as SET @v = expression, or SET @v = col = expression,
                // are rejected here. SQL Server allows them in an UPDATE and sets the variable
                // from the rows updated.
                if (!(c is AssignmentSetClause a) || a.Column == null) throw new SqlError(50000, "Only SET column = value is supported by the stand-in in UPDATE.");
                string n = a.Column.MultiPartIdentifier.Identifiers.Last().Value;
                var ci = meta.FirstOrDefault(m => string.Equals(m.Name, n, StringComparison.OrdinalIgnoreCase)) ?? throw new SqlError(207, $"Invalid column name '{n}'.");
                if (ci.Identity) throw new SqlError(8102, $"Cannot update identity column '{ci.Name}'.");
                string v;
                TType t;
                if (a.AssignmentKind == AssignmentKind.Equals) v = X(tx, a.NewValue, sc, out t, true);
                else
                {
                    var be = new BinaryExpression
                    {
                        FirstExpression = a.Column, SecondExpression = a.NewValue,
                        BinaryExpressionType = a.AssignmentKind switch
                        {
                            AssignmentKind.AddEquals => BinaryExpressionType.Add, AssignmentKind.SubtractEquals => BinaryExpressionType.Subtract,
                            AssignmentKind.MultiplyEquals => BinaryExpressionType.Multiply, AssignmentKind.DivideEquals => BinaryExpressionType.Divide,
                            _ => BinaryExpressionType.Modulo
                        }
                    };
                    v = X(tx, be, sc, out t, true);
                }
                sets.Add($"{Q(ci.Name)} = {(a.NewValue is DefaultLiteral ? DefaultSql(tx, ci) : Conv(v, t, ci.Type, null, true))}");
            }
            return string.Join(", ", sets);
        }

        void Update(UpdateSpecification spec, Frame f)
        {
            if (spec.OutputClause != null || spec.OutputIntoClause != null) throw new SqlError(50000, "UPDATE ... OUTPUT is not supported by the stand-in.");
            if (spec.TopRowFilter != null) throw new SqlError(50000, "UPDATE TOP is not supported by the stand-in.");
            var tx = new Tx(this, f);
            string sql;
            if (spec.FromClause == null)
            {
                var (table, meta, display) = Target(spec.Target, f);
                var sc = new QScope();
                string alias = spec.Target is NamedTableReference nt ? nt.SchemaObject.BaseIdentifier.Value : ((VariableTableReference)spec.Target).Variable.Name;
                sc.Sources.Add(new Source { Alias = alias, Table = table, Cols = meta });
                sql = $"UPDATE {Q(table)} AS {Q(alias)} SET {SetClauses(tx, spec.SetClauses, meta, sc)}";
                if (spec.WhereClause != null) sql += " WHERE " + P(tx, spec.WhereClause.SearchCondition, sc);
            }
            else
            {
                var sc = new QScope();
                string from = string.Join(", ", spec.FromClause.TableReferences.Select(tr => TableRef(tx, tr, sc)));
                var tsrc = FindTargetSource(spec.Target, sc, f);
                string set = SetClauses(tx, spec.SetClauses, tsrc.Cols, sc);
                sql = $"UPDATE {Q(tsrc.Table)} AS \"__target\" SET {set} FROM {from} WHERE \"__target\".rowid = {Q(tsrc.Alias)}.rowid";
                if (spec.WhereClause != null) sql += " AND " + P(tx, spec.WhereClause.SearchCondition, sc);
            }
            int n = NonQuery(tx, sql);
            RowCount = n;
            StatementDone(0xC5, n);
        }

        Source FindTargetSource(TableReference target, QScope sc, Frame f)
        {
            string name = target switch
            {
                NamedTableReference nt => nt.SchemaObject.BaseIdentifier.Value,
                VariableTableReference vt => vt.Variable.Name,
                _ => throw new SqlError(50000, "Unsupported UPDATE/DELETE target.")
            };
            var src = sc.Sources.FirstOrDefault(s => string.Equals(s.Alias, name, StringComparison.OrdinalIgnoreCase) && s.Table != null)
                      ?? sc.Sources.FirstOrDefault(s => s.Table != null && string.Equals(s.Table, name, StringComparison.OrdinalIgnoreCase));
            if (src != null) return src;
            // The target is not among the FROM tables: SQL Server then joins it without a condition.
            var (table, meta, _) = Target(target, f);
            throw new SqlError(50000, $"The stand-in needs the UPDATE/DELETE target '{name}' to appear in the FROM clause.");
        }

        void Delete(DeleteSpecification spec, Frame f)
        {
            if (spec.OutputClause != null || spec.OutputIntoClause != null) throw new SqlError(50000, "DELETE ... OUTPUT is not supported by the stand-in.");
            if (spec.TopRowFilter != null) throw new SqlError(50000, "DELETE TOP is not supported by the stand-in.");
            var tx = new Tx(this, f);
            string sql;
            if (spec.FromClause == null)
            {
                var (table, meta, display) = Target(spec.Target, f);
                var sc = new QScope();
                string alias = spec.Target is NamedTableReference nt ? nt.SchemaObject.BaseIdentifier.Value : ((VariableTableReference)spec.Target).Variable.Name;
                sc.Sources.Add(new Source { Alias = alias, Table = table, Cols = meta });
                sql = $"DELETE FROM {Q(table)} AS {Q(alias)}";
                if (spec.WhereClause != null) sql += " WHERE " + P(tx, spec.WhereClause.SearchCondition, sc);
            }
            else
            {
                var sc = new QScope();
                string from = string.Join(", ", spec.FromClause.TableReferences.Select(tr => TableRef(tx, tr, sc)));
                var tsrc = FindTargetSource(spec.Target, sc, f);
                string where = spec.WhereClause != null ? " WHERE " + P(tx, spec.WhereClause.SearchCondition, sc) : "";
                sql = $"DELETE FROM {Q(tsrc.Table)} WHERE rowid IN (SELECT {Q(tsrc.Alias)}.rowid FROM {from}{where})";
            }
            int n = NonQuery(tx, sql);
            RowCount = n;
            StatementDone(0xC4, n);
        }

        // ---------------- schema ----------------

        List<ColumnInfo> ColumnDefs(TableDefinition def, out List<string> pk, out List<List<string>> uniques)
        {
            var cols = new List<ColumnInfo>();
            pk = new List<string>(); uniques = new List<List<string>>();
            foreach (var cd in def.ColumnDefinitions)
            {
                if (cd.ComputedColumnExpression != null) throw new SqlError(50000, "Computed columns are not supported by the stand-in.");
                var ci = new ColumnInfo { Name = cd.ColumnIdentifier.Value, Type = TType.FromRef(cd.DataType), Identity = cd.IdentityOptions != null };
                if (cd.DefaultConstraint != null) ci.Default = FragmentText(cd.DefaultConstraint.Expression);
                // CHECK and FOREIGN KEY constraints, at column or table level, fall through these
                // branches and below, so they are neither stored nor enforced. SQL Server rejects
                // rows that break them.
                foreach (var c in cd.Constraints)
                {
                    if (c is NullableConstraintDefinition nc) ci.Nullable = nc.Nullable;
                    else if (c is UniqueConstraintDefinition u) { if (u.IsPrimaryKey) { pk.Add(ci.Name); ci.Nullable = false; } else uniques.Add(new List<string> { ci.Name }); }
                    else if (c is DefaultConstraintDefinition dc) ci.Default = FragmentText(dc.Expression);
                }
                if (ci.Identity) ci.Nullable = false;
                cols.Add(ci);
            }
            foreach (var tc in def.TableConstraints)
            {
                if (tc is UniqueConstraintDefinition u)
                {
                    var names = u.Columns.Select(c => c.Column.MultiPartIdentifier.Identifiers.Last().Value).ToList();
                    if (u.IsPrimaryKey) { pk = names; foreach (var c in cols) if (names.Contains(c.Name, StringComparer.OrdinalIgnoreCase)) c.Nullable = false; }
                    else uniques.Add(names);
                }
                else if (tc is DefaultConstraintDefinition dc && dc.Column != null)
                {
                    var c = cols.FirstOrDefault(x => string.Equals(x.Name, dc.Column.Value, StringComparison.OrdinalIgnoreCase));
                    if (c != null) c.Default = FragmentText(dc.Expression);
                }
            }
            return cols;
        }

        static string ColumnSql(ColumnInfo c, bool identityKey) =>
            identityKey ? $"{Q(c.Name)} INTEGER PRIMARY KEY AUTOINCREMENT" : $"{Q(c.Name)} {c.Type.SqliteDecl}{(c.Nullable ? "" : " NOT NULL")}";

        void CreateTable(CreateTableStatement c)
        {
            string name = c.SchemaObjectName.BaseIdentifier.Value;
            var cols = ColumnDefs(c.Definition, out var pk, out var uniques);
            var identity = cols.FirstOrDefault(x => x.Identity);
            var parts = cols.Select(x => ColumnSql(x, x == identity)).ToList();
            if (pk.Count > 0 && !(identity != null && pk.Count == 1 && string.Equals(pk[0], identity.Name, StringComparison.OrdinalIgnoreCase)))
                parts.Add((identity != null ? "UNIQUE (" : "PRIMARY KEY (") + string.Join(", ", pk.Select(Q)) + ")");
            foreach (var u in uniques) parts.Add("UNIQUE (" + string.Join(", ", u.Select(Q)) + ")");
            long seed = 1;
            // Only the seed is read; any IDENTITY increment is ignored, and AUTOINCREMENT then
            // steps by one. SQL Server adds the declared increment, so IDENTITY(10,5) gives 10,
            // 15, 20 there but 10, 11, 12 here.
            if (identity != null && c.Definition.ColumnDefinitions.First(d => d.ColumnIdentifier.Value == identity.Name).IdentityOptions.IdentitySeed is ScalarExpression se)
                seed = Convert.ToInt64(Eval(se, new Frame(), out _));
            // Temp tables return before the seed is written to sqlite_sequence, so their identity
            // starts at 1 even when declared IDENTITY(100,1). SQL Server starts such a column at
            // 100.
            if (name.StartsWith("#"))
            {
                if (S.TempTables.ContainsKey(name)) throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
                string sqlName = $"__tmp{++S.TempCounter}_{name.TrimStart('#')}";
                NonQuery(new Tx(this, null), $"CREATE TEMP TABLE {Q(sqlName)} ({string.Join(", ", parts)})");
                S.TempTables[name] = new TempTable { SqlName = sqlName, Cols = cols };
                return;
            }
            if (Catalog.TableName(S.Db, name) != null || Catalog.ProcExists(S.Db, name))
                throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
            var tx = new Tx(this, null);
            NonQuery(tx, "SAVEPOINT create_table");
            try
            {
                NonQuery(tx, $"CREATE TABLE {Q(name)} ({string.Join(", ", parts)})");
                if (identity != null && seed != 1)
                    NonQuery(tx, $"INSERT INTO sqlite_sequence (name, seq) VALUES ({Lit(name)}, {seed - 1})");
                int ord = 1;
                foreach (var col in cols) SaveColumn(name, col, ord++);
                NonQuery(tx, "RELEASE create_table");
            }
            catch
            {
                NonQuery(tx, "ROLLBACK TO create_table");
                NonQuery(tx, "RELEASE create_table");
                throw;
            }
        }

        void SaveColumn(string table, ColumnInfo col, int ord)
        {
            var tx = new Tx(this, null);
            tx.Params.Add(new SqliteParameter("$t", table));
            tx.Params.Add(new SqliteParameter("$c", col.Name));
            tx.Params.Add(new SqliteParameter("$o", ord));
            tx.Params.Add(new SqliteParameter("$ty", col.Type.Declared));
            tx.Params.Add(new SqliteParameter("$n", col.Nullable ? 1 : 0));
            tx.Params.Add(new SqliteParameter("$i", col.Identity ? 1 : 0));
            tx.Params.Add(new SqliteParameter("$d", (object)col.Default ?? DBNull.Value));
            NonQuery(tx, "INSERT OR REPLACE INTO __columns (tbl, col, ord, type, nullable, is_identity, default_sql) VALUES ($t, $c, $o, $ty, $n, $i, $d)");
        }

        void AlterTableAdd(AlterTableAddTableElementStatement a, Frame f)
        {
            string name = a.SchemaObjectName.BaseIdentifier.Value;
            string real = Catalog.TableName(S.Db, name) ?? throw new SqlError(4902, $"Cannot find the object \"{name}\" because it does not exist or you do not have permissions.");
            var existing = Catalog.Columns(S.Db, real);
            var cols = ColumnDefs(a.Definition, out _, out _);
            var tx = new Tx(this, f);
            NonQuery(tx, "SAVEPOINT alter_table");
            try
            {
                int ord = existing.Count + 1;
                foreach (var c in cols)
                {
                    if (existing.Any(x => string.Equals(x.Name, c.Name, StringComparison.OrdinalIgnoreCase)))
                        throw new SqlError(2705, $"Column names in each table must be unique. Column name '{c.Name}' in table '{real}' is specified more than once.");
                    NonQuery(tx, $"ALTER TABLE {Q(real)} ADD COLUMN {Q(c.Name)} {c.Type.SqliteDecl}");
                    if (c.Default != null && !c.Nullable)
                    {
                        var dtx = new Tx(this, f);
                        NonQuery(dtx, $"UPDATE {Q(real)} SET {Q(c.Name)} = {DefaultSql(dtx, c)}");
                    }
                    else if (!c.Nullable)
                    {
                        // An added IDENTITY column also lands here, because ColumnDefs marks it
                        // NOT NULL without a default, so a table with rows raises 4901. SQL Server
                        // instead numbers the existing rows.
                        using var cmd = Command(new Tx(this, f), $"SELECT count(*) FROM {Q(real)}");
                        if (Convert.ToInt64(cmd.ExecuteScalar()) > 0)
                            throw new SqlError(4901, $"ALTER TABLE only allows columns to be added that can contain nulls, or have a DEFAULT definition specified, or the column being added is an identity or timestamp column, or alternatively if none of the previous conditions are satisfied the table must be empty to allow addition of this column. Column '{c.Name}' cannot be added to non-empty table '{real}' because it does not satisfy these conditions.");
                    }
                    SaveColumn(real, c, ord++);
                }
                foreach (var tc in a.Definition.TableConstraints)
                {
                    if (tc is DefaultConstraintDefinition dc && dc.Column != null)
                    {
                        var c = existing.FirstOrDefault(x => string.Equals(x.Name, dc.Column.Value, StringComparison.OrdinalIgnoreCase))
                                ?? throw new SqlError(1752, $"Column '{dc.Column.Value}' in table '{real}' is invalid for creating a default constraint.");
                        c.Default = FragmentText(dc.Expression);
                        SaveColumn(real, c, existing.IndexOf(c) + 1);
                    }
                }
                NonQuery(tx, "RELEASE alter_table");
            }
            catch
            {
                NonQuery(tx, "ROLLBACK TO alter_table");
                NonQuery(tx, "RELEASE alter_table");
                throw;
            }
        }

        void CreateIndex(CreateIndexStatement ci)
        {
            string table = Catalog.TableName(S.Db, ci.OnName.BaseIdentifier.Value) ?? throw new SqlError(1088, $"Cannot find the object \"{ci.OnName.BaseIdentifier.Value}\" because it does not exist or you do not have permissions.");
            // A WHERE filter on the index is not read, so a filtered unique index here constrains
            // every row. SQL Server applies it only to rows that match the filter.
            string cols = string.Join(", ", ci.Columns.Select(c => Q(c.Column.MultiPartIdentifier.Identifiers.Last().Value) + (c.SortOrder == SortOrder.Descending ? " DESC" : "")));
            NonQuery(new Tx(this, null), $"CREATE {(ci.Unique ? "UNIQUE " : "")}INDEX {Q(table + "__" + ci.Name.Value)} ON {Q(table)} ({cols})");
        }

        void CreateView(SchemaObjectName so, SelectStatement select, bool alter)
        {
            string name = so.BaseIdentifier.Value;
            string existing = Catalog.TableName(S.Db, name);
            if (!alter && existing != null) throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
            if (alter && existing == null) throw new SqlError(208, $"Invalid object name '{name}'.");
            var tx = new Tx(this, new Frame());
            string sql = Query(tx, select.QueryExpression, null, out var cols);
            if (tx.Params.Count > 0) throw new SqlError(50000, "The stand-in cannot keep this view: it uses run-time values.");
            NonQuery(tx, "SAVEPOINT create_view");
            try
            {
                if (alter) { NonQuery(tx, $"DROP VIEW {Q(existing)}"); NonQuery(tx, $"DELETE FROM __columns WHERE tbl = {Lit(existing)}"); }
                NonQuery(tx, $"CREATE VIEW {Q(name)} AS {sql}");
                int ord = 1;
                foreach (var c in cols) SaveColumn(name, new ColumnInfo { Name = c.Name, Type = c.Type.K == TK.Unknown ? TType.Str(TK.NVarChar, -1) : c.Type }, ord++);
                NonQuery(tx, "RELEASE create_view");
            }
            catch
            {
                NonQuery(tx, "ROLLBACK TO create_view");
                NonQuery(tx, "RELEASE create_view");
                throw;
            }
        }

        void DropObjects(IList<SchemaObjectName> objects, bool ifExists, string kind)
        {
            var tx = new Tx(this, null);
            foreach (var o in objects)
            {
                string name = o.BaseIdentifier.Value;
                if (kind == "procedure")
                {
                    if (!Catalog.ProcExists(S.Db, name)) { if (ifExists) continue; throw new SqlError(3701, $"Cannot drop the procedure '{name}', because it does not exist or you do not have permission."); }
                    NonQuery(tx, $"DELETE FROM __procs WHERE name = {Lit(name)}");
                    continue;
                }
                if (name.StartsWith("#") && S.TempTables.TryGetValue(name, out var tt))
                {
                    NonQuery(tx, $"DROP TABLE temp.{Q(tt.SqlName)}");
                    S.TempTables.Remove(name);
                    continue;
                }
                string real = Catalog.TableName(S.Db, name);
                if (real == null) { if (ifExists) continue; throw new SqlError(3701, $"Cannot drop the {kind} '{name}', because it does not exist or you do not have permission."); }
                NonQuery(tx, $"DROP {(kind == "view" ? "VIEW" : "TABLE")} {Q(real)}");
                NonQuery(tx, $"DELETE FROM __columns WHERE tbl = {Lit(real)}");
            }
        }

        void DeclareTableVariable(DeclareTableVariableStatement d, Frame f)
        {
            var body = d.Body;
            var cols = ColumnDefs(body.Definition, out var pk, out _);
            var identity = cols.FirstOrDefault(x => x.Identity);
            string sqlName = $"__tv{++S.TempCounter}";
            // Only column definitions become SQL. The pk list and any UNIQUE constraints are
            // dropped, so a table variable accepts duplicate keys here, where SQL Server rejects
            // them. An identity seed is also not applied.
            var parts = cols.Select(x => ColumnSql(x, x == identity)).ToList();
            NonQuery(new Tx(this, null), $"CREATE TEMP TABLE {Q(sqlName)} ({string.Join(", ", parts)})");
            f.Vars[body.VariableName.Value] = new Var(TType.Unknown, new TempTable { SqlName = sqlName, Cols = cols });
        }
    }
}
