// Stand-in for SQL Server for this project: the databases (one SQLite file each in the data folder), their
// catalogue of T-SQL column types and stored procedures, and the system views the project reads.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn
{
    /// <summary>
    /// Each database is a SQLite file with two bookkeeping tables: __columns keeps T-SQL column
    /// types and __procs keeps procedure text. Columns, ProcText and the system view SQL read these
    /// tables back, and Open creates a missing file on first use.
    /// </summary>
    class ColumnInfo
    {
        public string Name;
        public TType Type;
        public bool Nullable = true, Identity;
        public string Default; // T-SQL text of the default expression
    }

    static class Catalog
    {
        public static string Folder;
        public static readonly string[] SystemDatabases = { "master", "tempdb", "model", "msdb" };
        static readonly object _lock = new object();

        public static void Init(string folder)
        {
            Folder = folder;
            Directory.CreateDirectory(folder);
            if (!File.Exists(PathOf("master"))) CreateFile("master");
        }

        public static string PathOf(string name) => Path.Combine(Folder, name + ".sqlite");

        /// <summary>All database names: the system ones, then the files in the data folder.</summary>
        public static List<string> Databases()
        {
            var list = new List<string>(SystemDatabases);
            foreach (var f in Directory.GetFiles(Folder, "*.sqlite").OrderBy(f => f, StringComparer.Ordinal))
            {
                string n = Path.GetFileNameWithoutExtension(f);
                if (!list.Contains(n, StringComparer.OrdinalIgnoreCase)) list.Add(n);
            }
            return list;
        }

        /// <summary>The stored spelling of a database name (names are case-insensitive), or null.</summary>
        public static string Find(string name)
        {
            if (name == null) return null;
            foreach (var n in Databases())
                if (string.Equals(n, name, StringComparison.OrdinalIgnoreCase)) return n;
            return null;
        }

        public static SqliteConnection Open(string name)
        {
            // tempdb, model and msdb all open the master file here, so they share its objects,
            // unlike SQL Server, where each is a database of its own.
            string db = SystemDatabases.Contains(name, StringComparer.OrdinalIgnoreCase) && name.ToLowerInvariant() != "master" ? "master" : name;
            lock (_lock) { if (!File.Exists(PathOf(db))) CreateFile(db); }
            var conn = new SqliteConnection($"Data Source={PathOf(db)};Pooling=False;Default Timeout=60");
            conn.Open();
            Functions.Register(conn);
            using (var cmd = conn.CreateCommand())
            {
                // Foreign keys are not enforced here, whereas SQL Server checks declared FOREIGN
                // KEY constraints.
                cmd.CommandText = "PRAGMA foreign_keys = OFF; PRAGMA case_sensitive_like = OFF;";
                cmd.ExecuteNonQuery();
            }
            return conn;
        }

        public static void CreateFile(string name)
        {
            using var conn = new SqliteConnection($"Data Source={PathOf(name)};Pooling=False");
            conn.Open();
            using var cmd = conn.CreateCommand();
            cmd.CommandText = @"
CREATE TABLE IF NOT EXISTS __columns (tbl TEXT COLLATE NOCASE, col TEXT COLLATE NOCASE, ord INTEGER, type TEXT,
  nullable INTEGER, is_identity INTEGER, default_sql TEXT, PRIMARY KEY (tbl, col));
CREATE TABLE IF NOT EXISTS __procs (name TEXT COLLATE NOCASE PRIMARY KEY, body TEXT, created TEXT);";
            cmd.ExecuteNonQuery();
        }

        public static void CreateDatabase(string name)
        {
            lock (_lock)
            {
                if (Find(name) != null) throw new SqlError(1801, $"Database '{name}' already exists. Choose a different database name.");
                if (name.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 || name.Length == 0) throw new SqlError(102, $"Incorrect syntax near '{name}'.");
                CreateFile(name);
            }
        }

        public static List<ColumnInfo> Columns(SqliteConnection db, string table)
        {
            var list = new List<ColumnInfo>();
            using var cmd = db.CreateCommand();
            cmd.CommandText = "SELECT col, type, nullable, is_identity, default_sql FROM __columns WHERE tbl = $t ORDER BY ord";
            cmd.Parameters.AddWithValue("$t", table);
            using var r = cmd.ExecuteReader();
            while (r.Read())
                list.Add(new ColumnInfo
                {
                    Name = r.GetString(0), Type = TType.Parse(r.GetString(1)), Nullable = r.GetInt64(2) != 0,
                    Identity = r.GetInt64(3) != 0, Default = r.IsDBNull(4) ? null : r.GetString(4)
                });
            return list;
        }

        /// <summary>The stored spelling of a table or view name, or null.</summary>
        public static string TableName(SqliteConnection db, string name)
        {
            using var cmd = db.CreateCommand();
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE type IN ('table','view') AND name = $n COLLATE NOCASE";
            cmd.Parameters.AddWithValue("$n", name);
            return cmd.ExecuteScalar() as string;
        }

        public static bool ProcExists(SqliteConnection db, string name)
        {
            using var cmd = db.CreateCommand();
            cmd.CommandText = "SELECT 1 FROM __procs WHERE name = $n";
            cmd.Parameters.AddWithValue("$n", name);
            return cmd.ExecuteScalar() != null;
        }

        public static string ProcText(SqliteConnection db, string name)
        {
            using var cmd = db.CreateCommand();
            cmd.CommandText = "SELECT body FROM __procs WHERE name = $n";
            cmd.Parameters.AddWithValue("$n", name);
            return cmd.ExecuteScalar() as string;
        }

        public static int ObjectId(string name) => Math.Abs(StringComparer.OrdinalIgnoreCase.GetHashCode(name) % 2000000000) + 1000;

        const string UserObjects = "SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE '\\_\\_%' ESCAPE '\\' AND name NOT LIKE 'sqlite%'";

        /// <summary>SQL and column types of the system views the project reads (sys.*, INFORMATION_SCHEMA.*).</summary>
        public static (string Sql, List<(string, TType)> Cols) SystemView(string schema, string name, string currentDb)
        {
            var nv = TType.Str(TK.NVarChar, 128);
            var i = TType.Of(TK.Int);
            string q(string s) => "'" + s.Replace("'", "''") + "'";
            string view = (schema + "." + name).ToLowerInvariant();
            switch (view)
            {
                case "sys.databases":
                    {
                        var dbs = Databases();
                        // database_id is the list position, so a user database's id shifts when a
                        // database whose name sorts earlier is created or dropped; SQL Server
                        // keeps the id given at creation.
                        string rows = string.Join(", ", dbs.Select((d, n) => $"({q(d)}, {n + 1}, 'ONLINE', 'MULTI_USER', 0)"));
                        return ($"SELECT column1 AS name, column2 AS database_id, column3 AS state_desc, column4 AS user_access_desc, column5 AS is_read_only FROM (VALUES {rows})",
                            new List<(string, TType)> { ("name", nv), ("database_id", i), ("state_desc", nv), ("user_access_desc", nv), ("is_read_only", TType.Of(TK.Bit)) });
                    }
                case "sys.objects":
                case "sys.tables":
                case "sys.views":
                case "sys.procedures":
                    {
                        string filter = view switch { "sys.tables" => " WHERE type = 'U'", "sys.views" => " WHERE type = 'V'", "sys.procedures" => " WHERE type = 'P'", _ => "" };
                        string sql = $"SELECT name, tsql_objid(name) AS object_id, type, CASE type WHEN 'U' THEN 'USER_TABLE' WHEN 'V' THEN 'VIEW' ELSE 'SQL_STORED_PROCEDURE' END AS type_desc, 1 AS schema_id, 0 AS parent_object_id, 0 AS is_ms_shipped FROM (" +
                                     $"SELECT name, CASE type WHEN 'table' THEN 'U' ELSE 'V' END AS type FROM ({UserObjects}) UNION ALL SELECT name, 'P' FROM __procs){filter}";
                        return (sql, new List<(string, TType)> { ("name", nv), ("object_id", i), ("type", TType.Str(TK.VarChar, 2)), ("type_desc", nv), ("schema_id", i), ("parent_object_id", i), ("is_ms_shipped", TType.Of(TK.Bit)) });
                    }
                case "sys.schemas":
                    // Only dbo is listed, unlike SQL Server, which also has sys, guest,
                    // INFORMATION_SCHEMA and other schemas.
                    return ("SELECT 'dbo' AS name, 1 AS schema_id", new List<(string, TType)> { ("name", nv), ("schema_id", i) });
                case "sys.columns":
                    return ("SELECT tsql_objid(tbl) AS object_id, col AS name, ord AS column_id, nullable AS is_nullable, is_identity FROM __columns",
                        new List<(string, TType)> { ("object_id", i), ("name", nv), ("column_id", i), ("is_nullable", TType.Of(TK.Bit)), ("is_identity", TType.Of(TK.Bit)) });
                case "information_schema.tables":
                    return ($"SELECT {q(currentDb)} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, CASE type WHEN 'table' THEN 'BASE TABLE' ELSE 'VIEW' END AS TABLE_TYPE FROM ({UserObjects})",
                        new List<(string, TType)> { ("TABLE_CATALOG", nv), ("TABLE_SCHEMA", nv), ("TABLE_NAME", nv), ("TABLE_TYPE", TType.Str(TK.VarChar, 10)) });
                case "information_schema.columns":
                    return ($"SELECT {q(currentDb)} AS TABLE_CATALOG, 'dbo' AS TABLE_SCHEMA, tbl AS TABLE_NAME, col AS COLUMN_NAME, ord AS ORDINAL_POSITION, default_sql AS COLUMN_DEFAULT, " +
                            "CASE nullable WHEN 1 THEN 'YES' ELSE 'NO' END AS IS_NULLABLE, CASE WHEN instr(type,'(') > 0 THEN substr(type, 1, instr(type,'(') - 1) ELSE type END AS DATA_TYPE, " +
                            "tsql_typeattr(type, 'len') AS CHARACTER_MAXIMUM_LENGTH, tsql_typeattr(type, 'prec') AS NUMERIC_PRECISION, tsql_typeattr(type, 'scale') AS NUMERIC_SCALE FROM __columns",
                        new List<(string, TType)> { ("TABLE_CATALOG", nv), ("TABLE_SCHEMA", nv), ("TABLE_NAME", nv), ("COLUMN_NAME", nv), ("ORDINAL_POSITION", i), ("COLUMN_DEFAULT", TType.Str(TK.NVarChar, 4000)),
                            ("IS_NULLABLE", TType.Str(TK.VarChar, 3)), ("DATA_TYPE", nv), ("CHARACTER_MAXIMUM_LENGTH", i), ("NUMERIC_PRECISION", TType.Of(TK.TinyInt)), ("NUMERIC_SCALE", i) });
                case "information_schema.routines":
                    return ($"SELECT {q(currentDb)} AS ROUTINE_CATALOG, 'dbo' AS ROUTINE_SCHEMA, name AS ROUTINE_NAME, 'PROCEDURE' AS ROUTINE_TYPE FROM __procs",
                        new List<(string, TType)> { ("ROUTINE_CATALOG", nv), ("ROUTINE_SCHEMA", nv), ("ROUTINE_NAME", nv), ("ROUTINE_TYPE", TType.Str(TK.NVarChar, 20)) });
            }
            return (null, null);
        }
    }
}
