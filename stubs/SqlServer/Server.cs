// Stand-in for SQL Server for this project: listens on 127.0.0.1, answers the TDS requests of Mono's SqlClient
// (pre-login, login, SQL batches, RPC calls, transaction requests, attention) and runs them on SQLite databases.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SqlServerStandIn
{
    /// <summary>
    /// Accepts loopback TCP clients on one background thread each and gives every connection a
    /// Session with an increasing spid, kept in a list shared under a lock so KillSessions can find
    /// sessions by database. Each Session reads whole TDS messages, dispatches them by packet type,
    /// runs the SQL on its own SQLite connection from Catalog, and writes a reply for each message
    /// it handles.
    /// </summary>
    static class Server
    {
        public static string Name = "localhost";
        public static bool Trace;
        static readonly List<Session> _sessions = new List<Session>();
        static int _nextSpid = 51;

        static int Main(string[] args)
        {
            int port = 1433;
            string data = Path.Combine(Directory.GetCurrentDirectory(), "sqldata");
            for (int i = 0; i < args.Length; i++)
            {
                switch (args[i])
                {
                    case "--port": port = int.Parse(args[++i]); break;
                    case "--data": data = args[++i]; break;
                    case "--trace": Trace = true; break;
                    default: Console.Error.WriteLine("usage: SqlServer [--port 1433] [--data folder] [--trace]"); return 2;
                }
            }
            Catalog.Init(Path.GetFullPath(data));
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}, data in {Catalog.Folder}");
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                Session s;
                lock (_sessions) { s = new Session(client, _nextSpid++); _sessions.Add(s); }
                var t = new Thread(() =>
                {
                    try { s.Run(); }
                    finally { lock (_sessions) _sessions.Remove(s); s.Close(); }
                }) { IsBackground = true };
                s.Thread = t;
                t.Start();
            }
        }

        /// <summary>Ends every other session using the database (ROLLBACK IMMEDIATE, RESTORE).</summary>
        public static void KillSessions(string database, Session except)
        {
            List<Session> victims;
            lock (_sessions) victims = _sessions.FindAll(s => s != except && string.Equals(s.Database, database, StringComparison.OrdinalIgnoreCase));
            foreach (var v in victims) v.Kill();
            foreach (var v in victims) v.Thread?.Join(3000);
        }

        public static void Log(string s) { if (Trace) Console.WriteLine(s); }
    }

    /// <summary>One client connection: its TDS conversation and its state (database, transaction, NOCOUNT).</summary>
    partial class Session
    {
        readonly TcpClient _client;
        readonly TdsStream _tds;
        public Thread Thread;
        public readonly int Spid;
        public string Database = "master";
        string _loginDatabase = "master";
        public string User = "sa";
        public Microsoft.Data.Sqlite.SqliteConnection Db;
        public int TranCount;
        long _tranId;
        byte[] _tranDescriptor = new byte[8];
        public bool NoCount;
        volatile bool _killed;

        public Session(TcpClient client, int spid)
        {
            _client = client; Spid = spid;
            _tds = new TdsStream(client.GetStream());
        }

        public void Kill()
        {
            _killed = true;
            try { _client.Client.Shutdown(SocketShutdown.Both); } catch { }
            try { _client.Close(); } catch { }
        }

        public void Close()
        {
            try { Db?.Dispose(); } catch { }
            Db = null;
            try { _client.Close(); } catch { }
        }

        public void Run()
        {
            try
            {
                while (!_killed)
                {
                    var msg = _tds.Read();
                    if (msg.ResetConnection) ResetConnection();
                    var w = new TdsWriter();
                    switch (msg.Type)
                    {
                        case PacketType.PreLogin: PreLogin(w); break;
                        case PacketType.Login7: if (!Login(msg.Data, w)) { _tds.Write(PacketType.Reply, w.ToArray()); return; } break;
                        case PacketType.SqlBatch: SqlBatch(msg.Data, w); break;
                        case PacketType.Rpc: Rpc(msg.Data, w); break;
                        case PacketType.TransactionManager: TransactionRequest(msg.Data, w); break;
                        case PacketType.Attention: w.Done(0xFD, TdsWriter.DoneAttn, 0, 0); break;
                        default: return;
                    }
                    _tds.Write(PacketType.Reply, w.ToArray());
                }
            }
            catch (EndOfStreamException) { }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            catch (SocketException) { }
            catch (Exception ex) { Console.Error.WriteLine($"session {Spid}: {ex}"); }
        }

        void PreLogin(TdsWriter w)
        {
            // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, then the terminator.
            byte[][] values = {
                new byte[] { 12, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 }
            };
            int offset = values.Length * 5 + 1;
            for (int i = 0; i < values.Length; i++)
            {
                w.Byte((byte)i); w.Byte((byte)(offset >> 8)); w.Byte((byte)offset);
                w.Byte((byte)(values[i].Length >> 8)); w.Byte((byte)values[i].Length);
                offset += values[i].Length;
            }
            w.Byte(0xFF);
            foreach (var v in values) w.Bytes(v);
        }

        /// <summary>
        /// Only the user name, the database and the packet size are taken from the login record; no
        /// password or other credential is checked, so a login to any database that Catalog finds
        /// succeeds, whereas SQL Server rejects bad credentials with error 18456.
        /// </summary>
        bool Login(byte[] data, TdsWriter w)
        {
            var r = new TdsReader(data);
            string Field(int pos)
            {
                int off = BitConverter.ToUInt16(data, pos), len = BitConverter.ToUInt16(data, pos + 2);
                return Encoding.Unicode.GetString(data, off, len * 2);
            }
            int packetSize = BitConverter.ToInt32(data, 8);
            User = Field(40);
            string db = Field(68);
            if (string.IsNullOrEmpty(db)) db = "master";
            string found = Catalog.Find(db);
            if (found == null)
            {
                w.Message(true, 4060, 1, 11, $"Cannot open database \"{db}\" requested by the login. The login failed.", "", 1);
                w.Message(true, 18456, 1, 14, $"Login failed for user '{User}'.", "", 1);
                w.Done(0xFD, TdsWriter.DoneError, 0, 0);
                return false;
            }
            UseDatabase(found);
            _loginDatabase = found;
            w.EnvChange(1, found, "master");
            w.Message(false, 5701, 2, 0, $"Changed database context to '{found}'.", "", 1);
            w.EnvChange(2, "us_english", "");
            w.Message(false, 5703, 1, 0, "Changed language setting to us_english.", "", 1);
            w.EnvChangeBytes(7, TdsWriter.Collation, new byte[0]);
            if (packetSize < 512 || packetSize > 32767) packetSize = 4096;
            w.EnvChange(4, packetSize.ToString(), "4096");
            w.LoginAck();
            w.Done(0xFD, 0, 0, 0);
            _tds.PacketSize = packetSize;
            return true;
        }

        public void UseDatabase(string name)
        {
            var conn = Catalog.Open(name);
            if (TranCount > 0) { try { Exec0("ROLLBACK"); } catch { } TranCount = 0; }
            Db?.Dispose();
            Db = conn;
            Database = name;
        }

        /// <summary>
        /// A reset here only rolls back an open transaction, turns NOCOUNT off and returns to the
        /// login database; SQL Server's reset also drops temporary tables and restores the other
        /// SET options of the connection.
        /// </summary>
        void ResetConnection()
        {
            if (TranCount > 0) { try { Exec0("ROLLBACK"); } catch { } TranCount = 0; }
            NoCount = false;
            if (!string.Equals(Database, _loginDatabase, StringComparison.OrdinalIgnoreCase) && Catalog.Find(_loginDatabase) != null)
                UseDatabase(_loginDatabase);
        }

        public void Exec0(string sql)
        {
            using var cmd = Db.CreateCommand();
            cmd.CommandText = sql;
            cmd.ExecuteNonQuery();
        }

        int DoneStatusBits => TranCount > 0 ? TdsWriter.DoneInXact : 0;

        void SqlBatch(byte[] data, TdsWriter w)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            string text = Encoding.Unicode.GetString(data, r.Pos, data.Length - r.Pos);
            Server.Log($"[{Spid}] batch: {text}");
            var ctx = new ExecContext(this, w, false);
            try
            {
                ctx.RunBatch(text, new Frame());
                w.Done(0xFD, DoneStatusBits, 0, 0);
            }
            catch (SqlError e)
            {
                ctx.Error(e);
                w.Done(0xFD, TdsWriter.DoneError | DoneStatusBits, 0, 0);
            }
        }

        void Rpc(byte[] data, TdsWriter w)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            while (!r.End)
            {
                string name;
                int nameLen = r.UShort();
                if (nameLen == 0xFFFF)
                {
                    int id = r.UShort();
                    name = id switch { 10 => "sp_executesql", 11 => "sp_prepare", 12 => "sp_execute", 13 => "sp_prepexec", 15 => "sp_unprepare", _ => "sp_proc" + id };
                }
                else name = r.UnicodeChars(nameLen);
                r.UShort(); // option flags
                var args = new List<ProcArg>();
                while (!r.End && r.Buf[r.Pos] != 0xFF && r.Buf[r.Pos] != 0x80 && r.Buf[r.Pos] != 0xFE)
                {
                    var a = new ProcArg();
                    a.Name = r.BVarChar();
                    byte status = r.Byte();
                    a.IsOutput = (status & 1) != 0;
                    a.IsDefault = (status & 2) != 0;
                    a.Value = r.ReadTypedValue(out a.Type);
                    a.Ordinal = args.Count;
                    args.Add(a);
                }
                bool more = !r.End;
                if (more) r.Byte();
                Server.Log($"[{Spid}] rpc {name}({string.Join(", ", args.ConvertAll(a => a.Name + "=" + (a.IsDefault ? "DEFAULT" : a.Value ?? "NULL")))})");
                var ctx = new ExecContext(this, w, true);
                int status2 = DoneStatusBits | (more ? TdsWriter.DoneMore : 0);
                try
                {
                    int ret = ctx.CallFromRpc(name, args);
                    w.ReturnStatus(ret);
                    foreach (var a in args)
                        if (a.IsOutput) w.ReturnValue(a.Ordinal, a.Name, a.OutType ?? a.Type, a.OutValue);
                    w.Done(0xFE, status2, 0xE0, 0);
                }
                catch (SqlError e)
                {
                    ctx.Error(e);
                    w.Done(0xFE, status2 | TdsWriter.DoneError, 0xE0, 0);
                }
            }
        }

        void TransactionRequest(byte[] data, TdsWriter w)
        {
            var r = new TdsReader(data);
            r.SkipAllHeaders();
            int type = r.UShort();
            Server.Log($"[{Spid}] transaction request {type}");
            try
            {
                switch (type)
                {
                    case 5: // begin
                        BeginTransaction(w);
                        break;
                    case 7: // commit
                    case 8: // rollback
                        {
                            if (!r.End) r.BVarChar();
                            bool beginNew = !r.End && (r.Byte() & 1) != 0;
                            if (TranCount == 0)
                                throw new SqlError(type == 7 ? 3902 : 3903, type == 7
                                    ? "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION."
                                    : "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
                            if (type == 7) CommitTransaction(w, true); else RollbackTransaction(w);
                            if (beginNew) BeginTransaction(w);
                        }
                        break;
                    // A save point request only gets a plain DONE and creates nothing, and the
                    // savepoint name read for commit or rollback above is ignored, so a rollback
                    // always undoes the whole transaction, unlike SQL Server, which can roll back
                    // to a named savepoint.
                    case 9: break; // save point: not used by the project
                    default: throw new SqlError(8522, "Distributed transactions are not supported by this stand-in.");
                }
                w.Done(0xFD, DoneStatusBits, 0, 0);
            }
            catch (SqlError e)
            {
                new ExecContext(this, w, false).Error(e);
                w.Done(0xFD, TdsWriter.DoneError | DoneStatusBits, 0, 0);
            }
        }

        public void BeginTransaction(TdsWriter w)
        {
            if (TranCount == 0)
            {
                Exec0("BEGIN");
                _tranId++;
                _tranDescriptor = BitConverter.GetBytes(((long)Spid << 32) | _tranId);
                w?.EnvChangeBytes(8, _tranDescriptor, new byte[0]);
            }
            TranCount++;
        }

        public void CommitTransaction(TdsWriter w, bool all)
        {
            if (TranCount == 0) throw new SqlError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            TranCount = all ? 0 : TranCount - 1;
            if (TranCount == 0)
            {
                Exec0("COMMIT");
                w?.EnvChangeBytes(9, new byte[0], _tranDescriptor);
            }
        }

        public void RollbackTransaction(TdsWriter w)
        {
            if (TranCount == 0) throw new SqlError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            TranCount = 0;
            Exec0("ROLLBACK");
            w?.EnvChangeBytes(10, new byte[0], _tranDescriptor);
        }
    }

    class ProcArg
    {
        public string Name;
        public int Ordinal;
        public bool IsOutput, IsDefault;
        public TType Type;
        public object Value;
        public TType OutType;
        public object OutValue;
    }
}
