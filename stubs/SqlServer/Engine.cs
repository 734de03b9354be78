// Stand-in for SQL Server for this project: runs the project's T-SQL batches and stored procedures statement by
// statement; control flow and variables here, queries and data changes translated to SQLite (Translate.cs).
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;
using Microsoft.SqlServer.TransactSql.ScriptDom;

namespace SqlServerStandIn
{
    /// <summary>
    /// ExecContext walks the ScriptDom tree of each batch, running control flow, variables and DDL
    /// itself and sending queries and expressions to SQLite as translated SQL. Frame holds one
    /// scope's variables, and Flow carries BREAK, CONTINUE and RETURN up to the enclosing loop,
    /// procedure or batch. SqliteExceptions are mapped to SQL Server error numbers and thrown as
    /// SqlError, which TRY/CATCH catches and Error reports to the client. Procedures are kept as
    /// their CREATE text in __procs and reparsed on each call, with parsed scripts cached by their
    /// text.
    /// </summary>
    class Var
    {
        public TType Type; public object Value;
        public Var(TType t, object v) { Type = t; Value = v; }
    }

    /// <summary>A variable scope: a batch, a procedure call or an sp_executesql call.</summary>
    class Frame
    {
        public readonly Dictionary<string, Var> Vars = new Dictionary<string, Var>(StringComparer.OrdinalIgnoreCase);
        public decimal? ScopeIdentity;
        public int ReturnValue;
        public string ProcName;
        public SqlError Caught;
    }

    enum Flow { Next, Break, Continue, Return }

    partial class ExecContext
    {
        readonly Session S;
        readonly TdsWriter W;
        readonly bool _inRpc;
        int _depth;
        public int RowCount;
        int _lastError;
        string _errorProc;
        int _errorLine = 1;
        static readonly ConcurrentDictionary<string, TSqlScript> _parsed = new ConcurrentDictionary<string, TSqlScript>();

        public ExecContext(Session s, TdsWriter w, bool inRpc) { S = s; W = w; _inRpc = inRpc; }

        public void Error(SqlError e)
        {
            W.Message(true, e.Number, e.State, e.Class, e.Message, _errorProc ?? "", _errorLine);
            Server.Log($"[{S.Spid}] error {e.Number}: {e.Message}");
        }

        public static TSqlScript Parse(string text)
        {
            if (_parsed.TryGetValue(text, out var cached)) return cached;
            var parser = new TSql160Parser(true);
            var frag = parser.Parse(new StringReader(text), out IList<ParseError> errors);
            if (errors.Count > 0)
            {
                var e = errors[0];
                // Every parse failure becomes error 102, built from the first parser error only;
                // SQL Server uses several error numbers and can report more than one error.
                throw new SqlError(102, e.Message.StartsWith("Incorrect syntax") ? e.Message : $"Incorrect syntax near line {e.Line}: {e.Message}", 15);
            }
            var script = (TSqlScript)frag;
            if (_parsed.Count > 2000) _parsed.Clear();
            _parsed[text] = script;
            return script;
        }

        public void RunBatch(string text, Frame f)
        {
            var script = Parse(text);
            foreach (var batch in script.Batches)
            {
                var flow = ExecList(batch.Statements, f);
                if (flow == Flow.Return) break;
            }
        }

        Flow ExecList(IList<TSqlStatement> list, Frame f)
        {
            foreach (var st in list)
            {
                var r = Exec(st, f);
                if (r != Flow.Next) return r;
            }
            return Flow.Next;
        }

        byte DoneToken => (byte)(_inRpc || _depth > 0 ? 0xFF : 0xFD);

        void StatementDone(int curCmd, long rows)
        {
            int status = TdsWriter.DoneMore | (S.NoCount ? 0 : TdsWriter.DoneCount) | (S.TranCount > 0 ? TdsWriter.DoneInXact : 0);
            W.Done(DoneToken, status, curCmd, rows);
        }

        Flow Exec(TSqlStatement st, Frame f)
        {
            _errorLine = st.StartLine;
            _errorProc = f.ProcName;
            try
            {
                return ExecCore(st, f);
            }
            catch (SqliteException e)
            {
                throw Translate(e);
            }
        }

        SqlError Translate(SqliteException e)
        {
            string m = e.Message;
            var mm = Regex.Match(m, @"UNIQUE constraint failed: (\w+)\.");
            // Unique index violations also land here as 2627, so error 2601, which SQL Server
            // raises for unique indexes, never appears.
            if (mm.Success) return new SqlError(2627, $"Violation of PRIMARY KEY or UNIQUE constraint. Cannot insert duplicate key in object 'dbo.{mm.Groups[1].Value}'.", 14);
            mm = Regex.Match(m, @"NOT NULL constraint failed: (\w+)\.(\w+)");
            if (mm.Success) return new SqlError(515, $"Cannot insert the value NULL into column '{mm.Groups[2].Value}', table '{S.Database}.dbo.{mm.Groups[1].Value}'; column does not allow nulls. INSERT fails.");
            mm = Regex.Match(m, @"no such table: (\S+)");
            if (mm.Success) return new SqlError(208, $"Invalid object name '{mm.Groups[1].Value}'.");
            mm = Regex.Match(m, @"no such column: (\S+)");
            if (mm.Success) return new SqlError(207, $"Invalid column name '{mm.Groups[1].Value}'.");
            if (e.SqliteErrorCode == 5 || e.SqliteErrorCode == 6) return new SqlError(1222, "Lock request time out period exceeded.");
            return new SqlError(50000, "SQLite: " + m);
        }

        Flow ExecCore(TSqlStatement st, Frame f)
        {
            switch (st)
            {
                case CreateTableStatement c: CreateTable(c); return Flow.Next;
                case ProcedureStatementBody p: SaveProcedure(p); return Flow.Next;
                case CreateViewStatement v: CreateView(v.SchemaObjectName, v.SelectStatement, false); return Flow.Next;
                case AlterViewStatement v: CreateView(v.SchemaObjectName, v.SelectStatement, true); return Flow.Next;
                case AlterTableAddTableElementStatement a: AlterTableAdd(a, f); return Flow.Next;
                case CreateIndexStatement ci: CreateIndex(ci); return Flow.Next;
                case DropTableStatement dt: DropObjects(dt.Objects, dt.IsIfExists, "table"); return Flow.Next;
                case DropViewStatement dv: DropObjects(dv.Objects, dv.IsIfExists, "view"); return Flow.Next;
                case DropProcedureStatement dp: DropObjects(dp.Objects, dp.IsIfExists, "procedure"); return Flow.Next;
                case DeclareVariableStatement d:
                    foreach (var el in d.Declarations)
                    {
                        var t = CastType(el.DataType, false);
                        // Declaring a name again replaces the variable, whereas SQL Server rejects
                        // a second DECLARE of the same name in a batch with error 134.
                        f.Vars[el.VariableName.Value] = new Var(t, el.Value == null ? null : t.Coerce(Eval(el.Value, f, out _)));
                    }
                    return Flow.Next;
                case SetVariableStatement sv: SetVariable(sv, f); return Flow.Next;
                case PredicateSetStatement ps:
                    if ((ps.Options & SetOptions.NoCount) != 0) S.NoCount = ps.IsOn;
                    return Flow.Next;
                // These SET options are accepted and ignored. SET ROWCOUNT does not limit rows
                // here and isolation levels have no effect, unlike on SQL Server.
                case SetOnOffStatement _:
                case SetTransactionIsolationLevelStatement _:
                case SetCommandStatement _:
                case SetRowCountStatement _:
                    return Flow.Next;
                case IfStatement i:
                    if (EvalPredicate(i.Predicate, f)) return Exec(i.ThenStatement, f);
                    return i.ElseStatement != null ? Exec(i.ElseStatement, f) : Flow.Next;
                case WhileStatement w:
                    {
                        int guard = 0;
                        while (EvalPredicate(w.Predicate, f))
                        {
                            // A loop that runs more than a million times is stopped with error
                            // 50000; SQL Server has no such limit.
                            if (++guard > 1000000) throw new SqlError(50000, "WHILE loop ran too long.");
                            var r = Exec(w.Statement, f);
                            if (r == Flow.Break) break;
                            if (r == Flow.Return) return r;
                        }
                        return Flow.Next;
                    }
                case BreakStatement _: return Flow.Break;
                case ContinueStatement _: return Flow.Continue;
                case BeginEndBlockStatement b: return ExecList(b.StatementList.Statements, f);
                case ReturnStatement r:
                    f.ReturnValue = r.Expression == null ? 0 : (int)(TType.Of(TK.Int).Coerce(Eval(r.Expression, f, out _)) ?? 0);
                    return Flow.Return;
                case TryCatchStatement tc:
                    {
                        try { return ExecList(tc.TryStatements.Statements, f); }
                        catch (SqlError e)
                        {
                            var prev = f.Caught;
                            f.Caught = e;
                            _lastError = e.Number;
                            try { return ExecList(tc.CatchStatements.Statements, f); }
                            finally { f.Caught = prev; }
                        }
                    }
                case SelectStatement s: Select(s, f); return Flow.Next;
                case InsertStatement ins: Insert(ins.InsertSpecification, f, ins.WithCtesAndXmlNamespaces); return Flow.Next;
                case UpdateStatement up: Update(up.UpdateSpecification, f); return Flow.Next;
                case DeleteStatement del: Delete(del.DeleteSpecification, f); return Flow.Next;
                case ExecuteStatement ex: ExecuteStatement(ex.ExecuteSpecification, f); return Flow.Next;
                case BeginTransactionStatement _: S.BeginTransaction(W); return Flow.Next;
                case CommitTransactionStatement _: S.CommitTransaction(W, false); return Flow.Next;
                case RollbackTransactionStatement _: S.RollbackTransaction(W); return Flow.Next;
                case PrintStatement p:
                    W.Message(false, 0, 1, 0, TType.ToText(Eval(p.Expression, f, out _) ?? ""), f.ProcName ?? "", p.StartLine);
                    return Flow.Next;
                case RaiseErrorStatement re: RaiseError(re, f); return Flow.Next;
                case ThrowStatement th:
                    if (th.ErrorNumber == null)
                    {
                        if (f.Caught == null) throw new SqlError(10704, "To rethrow an error, a THROW statement must be used inside a CATCH block.");
                        throw f.Caught;
                    }
                    throw new SqlError(Convert.ToInt32(Eval(th.ErrorNumber, f, out _)), TType.ToText(Eval(th.Message, f, out _)), 16, (byte)Convert.ToInt32(Eval(th.State, f, out _)));
                case UseStatement u: Use(u.DatabaseName.Value); return Flow.Next;
                case CreateDatabaseStatement cd: Catalog.CreateDatabase(cd.DatabaseName.Value); return Flow.Next;
                case AlterDatabaseStatement ad: AlterDatabase(ad); return Flow.Next;
                case BackupDatabaseStatement bd: Backup(bd); return Flow.Next;
                case RestoreStatement rs: Restore(rs); return Flow.Next;
                case DropDatabaseStatement dd:
                    foreach (var db in dd.Databases) DropDatabase(db.Value, dd.IsIfExists);
                    return Flow.Next;
                case DeclareTableVariableStatement dtv: DeclareTableVariable(dtv, f); return Flow.Next;
                default:
                    throw new SqlError(50000, $"The SQL Server stand-in does not support the statement {st.GetType().Name}.");
            }
        }

        // ---------------- evaluation helpers ----------------

        /// <summary>Evaluates a scalar expression that needs no table (variables, constants, subqueries).</summary>
        object Eval(ScalarExpression e, Frame f, out TType t)
        {
            switch (e)
            {
                case VariableReference v:
                    {
                        var var = LookupVar(f, v.Name);
                        t = var.Type; return var.Value;
                    }
                case IntegerLiteral il when int.TryParse(il.Value, out var iv): t = TType.Of(TK.Int); return iv;
                case StringLiteral sl: t = TType.Str(sl.IsNational ? TK.NVarChar : TK.VarChar, Math.Max(1, sl.Value.Length)); return sl.Value;
                case NullLiteral _: t = TType.Of(TK.Null); return null;
                case ParenthesisExpression pe: return Eval(pe.Expression, f, out t);
            }
            var tx = new Tx(this, f);
            string sql = X(tx, e, null, out t, true);
            using var cmd = Command(tx, "SELECT " + sql);
            object v2 = cmd.ExecuteScalar();
            if (v2 is DBNull) v2 = null;
            if (t.K == TK.Unknown || t.K == TK.Null) { if (v2 != null) t = TType.OfValue(v2); return t.Coerce(v2); }
            return t.Coerce(v2);
        }

        bool EvalPredicate(BooleanExpression b, Frame f)
        {
            var tx = new Tx(this, f);
            string sql = P(tx, b, null);
            using var cmd = Command(tx, $"SELECT CASE WHEN {sql} THEN 1 ELSE 0 END");
            return Convert.ToInt64(cmd.ExecuteScalar()) == 1;
        }

        SqliteCommand Command(Tx tx, string sql)
        {
            var cmd = S.Db.CreateCommand();
            cmd.CommandText = sql;
            cmd.CommandTimeout = 60;
            foreach (var p in tx.Params) cmd.Parameters.Add(p);
            Server.Log($"[{S.Spid}]   sqlite: {sql}");
            return cmd;
        }

        int NonQuery(Tx tx, string sql)
        {
            using var cmd = Command(tx, sql);
            return cmd.ExecuteNonQuery();
        }

        Var LookupVar(Frame f, string name)
        {
            if (f.Vars.TryGetValue(name, out var v)) return v;
            throw new SqlError(137, $"Must declare the scalar variable \"{name}\".", 15, 2);
        }

        void Assign(Frame f, string name, object value)
        {
            var v = LookupVar(f, name);
            v.Value = v.Type.Coerce(value);
        }

        void SetVariable(SetVariableStatement sv, Frame f)
        {
            var target = LookupVar(f, sv.Variable.Name);
            object value = Eval(sv.Expression, f, out var t);
            value = Combine(sv.AssignmentKind, target, value);
            target.Value = target.Type.Coerce(value);
        }

        static object Combine(AssignmentKind kind, Var target, object value)
        {
            if (kind == AssignmentKind.Equals) return value;
            if (target.Value == null || value == null) return null;
            if (target.Type.IsString && kind == AssignmentKind.AddEquals) return TType.ToText(target.Value) + TType.ToText(value);
            decimal a = Convert.ToDecimal(target.Value), b = Convert.ToDecimal(TType.Dec(38, 10).Coerce(value));
            return kind switch
            {
                AssignmentKind.AddEquals => a + b, AssignmentKind.SubtractEquals => a - b,
                AssignmentKind.MultiplyEquals => a * b, AssignmentKind.DivideEquals => a / b, _ => a % b
            };
        }

        void RaiseError(RaiseErrorStatement re, Frame f)
        {
            object first = Eval(re.FirstParameter, f, out _);
            int severity = Convert.ToInt32(Eval(re.SecondParameter, f, out _));
            int state = Convert.ToInt32(Eval(re.ThirdParameter, f, out _));
            string msg = first is string s ? s : $"Error {first} raised.";
            var args = re.OptionalParameters.Select(p => Eval(p, f, out _)).ToList();
            int ai = 0;
            // Format specs are replaced by the arguments as plain text in order, ignoring width,
            // precision and flags. For example, %5d is not padded and %x is not shown in hex, both
            // of which SQL Server applies.
            msg = Regex.Replace(msg, @"%[-+ 0#]*\d*(?:\.\d+)?[dsiuxXo]", m => ai < args.Count ? TType.ToText(args[ai++] ?? "(null)") : m.Value);
            if (severity <= 10) W.Message(false, 50000, (byte)state, (byte)severity, msg, f.ProcName ?? "", re.StartLine);
            else throw new SqlError(first is string ? 50000 : Convert.ToInt32(first), msg, (byte)Math.Min(severity, 25), (byte)state);
        }

        // ---------------- procedures ----------------

        static string ObjectName(string name)
        {
            // "dbo.Proc", "[dbo].[Proc]", "Proc;1" -> "Proc"
            var parts = new List<string>();
            var sb = new StringBuilder();
            bool br = false;
            for (int i = 0; i < name.Length; i++)
            {
                char c = name[i];
                if (br) { if (c == ']') { if (i + 1 < name.Length && name[i + 1] == ']') { sb.Append(']'); i++; } else br = false; } else sb.Append(c); }
                else if (c == '[') br = true;
                else if (c == '.') { parts.Add(sb.ToString()); sb.Clear(); }
                else if (c == ';') break;
                else if (c != '"') sb.Append(c);
            }
            parts.Add(sb.ToString());
            return parts[parts.Count - 1].Trim();
        }

        static string FragmentText(TSqlFragment frag)
        {
            var sb = new StringBuilder();
            for (int i = frag.FirstTokenIndex; i <= frag.LastTokenIndex; i++) sb.Append(frag.ScriptTokenStream[i].Text);
            return sb.ToString();
        }

        void SaveProcedure(ProcedureStatementBody p)
        {
            // Only the base name is kept, so the schema is ignored and dbo.Proc and sales.Proc are
            // the same procedure.
            string name = p.ProcedureReference.Name.BaseIdentifier.Value;
            bool exists = Catalog.ProcExists(S.Db, name);
            if (p is CreateProcedureStatement && exists)
                throw new SqlError(2714, $"There is already an object named '{name}' in the database.");
            if (p is AlterProcedureStatement && !exists)
                throw new SqlError(208, $"Invalid object name '{name}'.");
            var tx = new Tx(this, null);
            tx.Params.Add(new SqliteParameter("$n", name));
            tx.Params.Add(new SqliteParameter("$b", FragmentText(p)));
            tx.Params.Add(new SqliteParameter("$d", TType.DateText(DateTime.Now)));
            NonQuery(tx, "INSERT OR REPLACE INTO __procs (name, body, created) VALUES ($n, $b, $d)");
        }

        public int CallFromRpc(string name, List<ProcArg> args) => CallProcedure(name, args, new Frame());

        int CallProcedure(string name, List<ProcArg> args, Frame caller)
        {
            string proc = ObjectName(name);
            if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase)) return ExecuteSql(args);
            string text = Catalog.ProcText(S.Db, proc);
            if (text == null) throw new SqlError(2812, $"Could not find stored procedure '{proc}'.", 16, 62);
            var body = Parse(text).Batches[0].Statements.OfType<ProcedureStatementBody>().First();
            string procName = body.ProcedureReference.Name.BaseIdentifier.Value;
            if (_depth >= 32) throw new SqlError(217, "Maximum stored procedure, function, trigger, or view nesting level exceeded (limit 32).");

            var frame = new Frame { ProcName = procName };
            var used = new HashSet<ProcArg>();
            var outputs = new List<(ProcArg, string)>();
            for (int i = 0; i < body.Parameters.Count; i++)
            {
                var p = body.Parameters[i];
                string pname = p.VariableName.Value;
                var type = CastType(p.DataType, false);
                var arg = args.FirstOrDefault(a => !string.IsNullOrEmpty(a.Name) && string.Equals(Normalize(a.Name), pname, StringComparison.OrdinalIgnoreCase))
                          ?? args.FirstOrDefault(a => string.IsNullOrEmpty(a.Name) && a.Ordinal == i);
                object value;
                if (arg != null && !arg.IsDefault) value = type.Coerce(arg.Value);
                else if (p.Value != null) value = type.Coerce(Eval(p.Value, frame, out _));
                else throw new SqlError(201, $"Procedure or function '{procName}' expects parameter '{pname}', which was not supplied.", 16, 4);
                frame.Vars[pname] = new Var(type, value);
                if (arg != null)
                {
                    used.Add(arg);
                    // If the procedure parameter is not OUTPUT, the caller simply gets its own
                    // value back, whereas SQL Server raises error 8162.
                    if (arg.IsOutput) outputs.Add((arg, p.Modifier == ParameterModifier.Output ? pname : null));
                }
            }
            foreach (var a in args)
            {
                if (used.Contains(a)) continue;
                if (!string.IsNullOrEmpty(a.Name)) throw new SqlError(8145, $"{Normalize(a.Name)} is not a parameter for procedure {procName}.");
                throw new SqlError(8144, $"Procedure or function {procName} has too many arguments specified.");
            }
            bool savedNoCount = S.NoCount;
            _depth++;
            try { ExecList(body.StatementList?.Statements ?? new List<TSqlStatement>(), frame); }
            finally { _depth--; S.NoCount = savedNoCount; _errorProc = caller.ProcName; }
            foreach (var (arg, pname) in outputs)
            {
                if (pname == null) { arg.OutType = arg.Type; arg.OutValue = arg.Value; continue; }
                var v = frame.Vars[pname];
                arg.OutType = v.Type; arg.OutValue = v.Value;
            }
            return frame.ReturnValue;
        }

        static string Normalize(string n) => n.StartsWith("@") ? n : "@" + n;

        int ExecuteSql(List<ProcArg> args)
        {
            if (args.Count == 0 || args[0].Value == null) throw new SqlError(201, "Procedure or function 'sp_executesql' expects parameter '@statement', which was not supplied.");
            string stmt = (string)args[0].Value;
            var frame = new Frame();
            var outputs = new List<(ProcArg, string)>();
            if (args.Count > 1 && args[1].Value is string decl && decl.Trim().Length > 0)
            {
                var outNames = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                foreach (Match m in Regex.Matches(decl, @"(@\w+)[^@]*?\b(OUTPUT|OUT)\b", RegexOptions.IgnoreCase)) outNames.Add(m.Groups[1].Value);
                string clean = Regex.Replace(decl, @"\b(OUTPUT|OUT|READONLY)\b", "", RegexOptions.IgnoreCase);
                var d = (DeclareVariableStatement)Parse("DECLARE " + clean).Batches[0].Statements[0];
                int i = 2;
                foreach (var el in d.Declarations)
                {
                    string pname = el.VariableName.Value;
                    var type = CastType(el.DataType, false);
                    var arg = args.Skip(2).FirstOrDefault(a => string.Equals(Normalize(a.Name ?? ""), pname, StringComparison.OrdinalIgnoreCase))
                              ?? (i < args.Count && string.IsNullOrEmpty(args[i].Name) ? args[i] : null);
                    i++;
                    if (arg == null) throw new SqlError(8178, $"The parameterized query '({decl})' expects the parameter '{pname}', which was not supplied.");
                    frame.Vars[pname] = new Var(type, arg.IsDefault ? null : type.Coerce(arg.Value));
                    if (arg.IsOutput) outputs.Add((arg, outNames.Contains(pname) ? pname : null));
                }
            }
            bool savedNoCount = S.NoCount;
            _depth++;
            try { RunBatch(stmt, frame); }
            finally { _depth--; S.NoCount = savedNoCount; }
            foreach (var (arg, pname) in outputs)
            {
                if (pname == null) { arg.OutType = arg.Type; arg.OutValue = arg.Value; continue; }
                arg.OutType = frame.Vars[pname].Type; arg.OutValue = frame.Vars[pname].Value;
            }
            return 0;
        }

        void ExecuteStatement(ExecuteSpecification spec, Frame f)
        {
            if (spec.ExecutableEntity is ExecutableStringList sl)
            {
                string text = string.Concat(sl.Strings.Select(s => TType.ToText(Eval(s, f, out _))));
                _depth++;
                try { RunBatch(text, new Frame()); } finally { _depth--; }
                return;
            }
            var epr = (ExecutableProcedureReference)spec.ExecutableEntity;
            string name = epr.ProcedureReference.ProcedureReference != null
                ? epr.ProcedureReference.ProcedureReference.Name.BaseIdentifier.Value
                : TType.ToText(LookupVar(f, epr.ProcedureReference.ProcedureVariable.Name).Value);
            var args = new List<ProcArg>();
            var outVars = new List<(ProcArg, string)>();
            foreach (var p in epr.Parameters)
            {
                var a = new ProcArg { Name = p.Variable?.Name, Ordinal = args.Count, IsOutput = p.IsOutput };
                if (p.ParameterValue is DefaultLiteral) a.IsDefault = true;
                else a.Value = Eval(p.ParameterValue, f, out a.Type);
                if (a.Type == null) a.Type = TType.Of(TK.Int);
                args.Add(a);
                if (p.IsOutput && p.ParameterValue is VariableReference vr) outVars.Add((a, vr.Name));
            }
            int ret = CallProcedure(name, args, f);
            foreach (var (a, v) in outVars) if (a.OutType != null) Assign(f, v, a.OutValue);
            if (spec.Variable != null) Assign(f, spec.Variable.Name, ret);
        }

        // ---------------- databases ----------------

        void Use(string name)
        {
            string found = Catalog.Find(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");
            string old = S.Database;
            S.UseDatabase(found);
            W.EnvChange(1, found, old);
            W.Message(false, 5701, 1, 0, $"Changed database context to '{found}'.", "", 1);
        }

        string ExistingDatabase(string name) =>
            Catalog.Find(name) ?? throw new SqlError(911, $"Database '{name}' does not exist. Make sure that the name is entered correctly.");

        void AlterDatabase(AlterDatabaseStatement ad)
        {
            string name = ExistingDatabase(ad.DatabaseName.Value);
            string text = FragmentText(ad).ToUpperInvariant();
            // Only these options have an effect, and that effect is to close other sessions. No
            // database state is kept, and every other ALTER DATABASE option is ignored.
            if (text.Contains("SINGLE_USER") || text.Contains("RESTRICTED_USER") || text.Contains("OFFLINE"))
                Server.KillSessions(name, S);
        }

        static string DevicePath(IList<DeviceInfo> devices, ExecContext ctx)
        {
            var d = devices.FirstOrDefault() ?? throw new SqlError(102, "Incorrect syntax: no backup device.");
            string p = d.PhysicalDevice is StringLiteral sl ? sl.Value : TType.ToText(ctx.Eval(d.PhysicalDevice, new Frame(), out _));
            // The path is the server's own, as on SQL Server: a relative one is taken from the stand-in's working folder.
            return Path.GetFullPath(p);
        }

        void Backup(BackupDatabaseStatement bd)
        {
            string name = ExistingDatabase(bd.DatabaseName.Value);
            if (S.TranCount > 0) throw new SqlError(3021, "Cannot perform a backup or restore operation within a transaction.");
            string path = DevicePath(bd.Devices, this);
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(path)));
            // An existing backup file is replaced, whereas SQL Server by default appends a new
            // backup set to the device.
            if (File.Exists(path)) File.Delete(path);
            using (var c = Catalog.Open(name))
            using (var cmd = c.CreateCommand())
            {
                cmd.CommandText = "VACUUM INTO $p";
                cmd.Parameters.AddWithValue("$p", path);
                cmd.ExecuteNonQuery();
            }
            // The page count is estimated from the file size and the timing text is fixed.
            long pages = new FileInfo(path).Length / 8192 + 1;
            W.Message(false, 4035, 1, 0, $"Processed {pages} pages for database '{name}', file '{name}' on file 1.", "", 1);
            W.Message(false, 3014, 1, 0, $"BACKUP DATABASE successfully processed {pages} pages in 0.010 seconds (1.000 MB/sec).", "", 1);
        }

        void Restore(RestoreStatement rs)
        {
            if (rs.Kind != RestoreStatementKind.Database) throw new SqlError(3013, "Only RESTORE DATABASE is supported by the stand-in.");
            string name = rs.DatabaseName is IdentifierOrValueExpression iv ? iv.Value : null;
            name = Catalog.Find(name) ?? name;
            if (string.Equals(S.Database, name, StringComparison.OrdinalIgnoreCase))
                throw new SqlError(3102, $"RESTORE cannot process database '{name}' because it is in use by this session. It is recommended that the master database be used when performing this operation.");
            if (S.TranCount > 0) throw new SqlError(3021, "Cannot perform a backup or restore operation within a transaction.");
            // WITH options such as MOVE or REPLACE are not read.
            string path = DevicePath(rs.Devices, this);
            if (!File.Exists(path))
            {
                W.Message(true, 3201, 2, 16, $"Cannot open backup device '{path}'. Operating system error 2(The system cannot find the file specified.).", "", 1);
                throw new SqlError(3013, "RESTORE DATABASE is terminating abnormally.");
            }
            // Other sessions on the database are closed, instead of the restore failing as it does
            // on SQL Server when it cannot get exclusive access.
            Server.KillSessions(name, S);
            string dest = Catalog.PathOf(name), tmp = dest + ".restoring";
            File.Copy(path, tmp, true);
            foreach (var ext in new[] { "-journal", "-wal", "-shm" }) if (File.Exists(dest + ext)) File.Delete(dest + ext);
            File.Move(tmp, dest, true);
            long pages = new FileInfo(dest).Length / 8192 + 1;
            W.Message(false, 3014, 1, 0, $"RESTORE DATABASE successfully processed {pages} pages in 0.010 seconds (1.000 MB/sec).", "", 1);
        }

        void DropDatabase(string name, bool ifExists)
        {
            string found = Catalog.Find(name);
            if (found == null) { if (ifExists) return; throw new SqlError(3701, $"Cannot drop the database '{name}', because it does not exist or you do not have permission."); }
            if (Catalog.SystemDatabases.Contains(found, StringComparer.OrdinalIgnoreCase) || string.Equals(S.Database, found, StringComparison.OrdinalIgnoreCase))
                throw new SqlError(3702, $"Cannot drop database \"{found}\" because it is currently in use.");
            // Other sessions are closed, rather than the drop failing as it does on SQL Server
            // when another connection uses the database.
            Server.KillSessions(found, S);
            File.Delete(Catalog.PathOf(found));
        }
    }
}
