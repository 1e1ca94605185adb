// The SQL Server stand-in: stands in for Microsoft SQL Server, which the product reaches through
// System.Data.SqlClient. It listens for TDS on 127.0.0.1 (port: setting "Port" of appsettings.json or
// SQLSERVER_PORT) and runs every request on a local PostgreSQL (setting "Postgres" or SQLSERVER_PG).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text.Json;
using System.Threading;
using Npgsql;

namespace SqlServerStandIn
{
    sealed class Server
    {
        readonly string _pg;
        readonly HashSet<string> _ready = new HashSet<string>();
        readonly Dictionary<string, Dictionary<string, string>> _names = new Dictionary<string, Dictionary<string, string>>();
        static readonly string Setup = new StreamReader(typeof(Server).Assembly.GetManifestResourceStream("SqlServerStandIn.Setup.sql")).ReadToEnd();

        public Server(string pg) { _pg = pg; }

        static int Main()
        {
            var settings = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            var file = Path.Combine(AppContext.BaseDirectory, "appsettings.json");
            if (File.Exists(file))
                foreach (var p in JsonDocument.Parse(File.ReadAllText(file), new JsonDocumentOptions { CommentHandling = JsonCommentHandling.Skip }).RootElement.EnumerateObject())
                    settings[p.Name] = p.Value.ToString();
            int port = int.Parse(Environment.GetEnvironmentVariable("SQLSERVER_PORT") ?? (settings.TryGetValue("Port", out var v) ? v : "1433"));
            string pg = Environment.GetEnvironmentVariable("SQLSERVER_PG") ?? (settings.TryGetValue("Postgres", out var c) ? c : "Host=127.0.0.1;Port=5433;Username=postgres");
            var server = new Server(pg);
            server.Connect("master").Dispose();
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1,{port} (PostgreSQL: {pg})");
            while (true)
            {
                var client = listener.AcceptTcpClient();
                client.NoDelay = true;
                new Thread(() =>
                {
                    try { new Session(server, client.GetStream()).Run(); }
                    catch (Exception e) { Console.Error.WriteLine(e); }
                    finally { client.Dispose(); }
                }) { IsBackground = true }.Start();
            }
        }

        string ConnectionString(string pgDb) => new NpgsqlConnectionStringBuilder(_pg) { Database = pgDb, Enlist = false, IncludeErrorDetail = true, SearchPath = "public,sys" }.ToString();

        /// <summary>
        /// Database names are folded to lower case, so names that differ only in case reach the
        /// same PostgreSQL database; SQL Server compares them by the server collation, which may be
        /// case-sensitive.
        /// </summary>
        static string PgName(string db) => db.ToLowerInvariant();

        /// <summary>Opens the database (master is made on first use), gives it the SQL Server built-ins once.</summary>
        public NpgsqlConnection Connect(string db)
        {
            var name = PgName(db);
            if (name == "master" && !Exists(name)) CreateDatabase("master");
            var conn = new NpgsqlConnection(ConnectionString(name));
            try { conn.Open(); }
            catch (PostgresException e) when (e.SqlState == "3D000")
            {
                conn.Dispose();
                throw new TdsException(4060, $"Cannot open database \"{db}\" requested by the login. The login failed.");
            }
            lock (_ready)
            {
                if (!_ready.Contains(name))
                {
                    try
                    {
                        using (var cmd = new NpgsqlCommand(Setup, conn)) cmd.ExecuteNonQuery();
                        conn.ReloadTypes();
                        var map = new Dictionary<string, string>();
                        using (var cmd = new NpgsqlCommand("SELECT lname, name FROM sys.tds_names", conn))
                        using (var rd = cmd.ExecuteReader())
                            while (rd.Read()) map[rd.GetString(0)] = rd.GetString(1);
                        _names[name] = map;
                        _ready.Add(name);
                    }
                    catch { conn.Dispose(); throw; }
                }
            }
            return conn;
        }

        bool Exists(string pgDb)
        {
            using var conn = new NpgsqlConnection(ConnectionString("postgres"));
            conn.Open();
            using var cmd = new NpgsqlCommand("SELECT 1 FROM pg_database WHERE datname = @n", conn);
            cmd.Parameters.AddWithValue("n", pgDb);
            return cmd.ExecuteScalar() != null;
        }

        public void CreateDatabase(string db)
        {
            using var conn = new NpgsqlConnection(ConnectionString("postgres"));
            conn.Open();
            if (Exists(PgName(db))) throw new TdsException(1801, $"Database '{db}' already exists. Choose a different database name.");
            using (var cmd = new NpgsqlCommand("CREATE DATABASE " + Translator.Ident(db), conn)) cmd.ExecuteNonQuery();
            lock (_ready) _ready.Remove(PgName(db));
        }

        public void DropDatabase(string db)
        {
            if (!Exists(PgName(db))) throw new TdsException(3701, $"Cannot drop the database '{db}', because it does not exist or you do not have permission.", 11);
            NpgsqlConnection.ClearAllPools();
            using var conn = new NpgsqlConnection(ConnectionString("postgres"));
            conn.Open();
            // WITH (FORCE) ends other sessions' connections to the database, while SQL Server
            // refuses with error 3702 to drop a database that any session is using.
            using (var cmd = new NpgsqlCommand("DROP DATABASE " + Translator.Ident(db) + " WITH (FORCE)", conn)) cmd.ExecuteNonQuery();
            lock (_ready) { _ready.Remove(PgName(db)); _names.Remove(PgName(db)); }
        }

        public Dictionary<string, string> Names(string db)
        {
            lock (_ready) return _names.TryGetValue(PgName(db), out var m) ? m : new Dictionary<string, string>();
        }

        /// <summary>Keeps the names a statement declared, in the case it wrote them.</summary>
        public void Declare(NpgsqlConnection conn, string db, List<KeyValuePair<string, string>> names)
        {
            var map = Names(db);
            foreach (var n in names)
            {
                using var cmd = new NpgsqlCommand("INSERT INTO sys.tds_names (lname, name) VALUES (@l, @n) ON CONFLICT (lname) DO UPDATE SET name = excluded.name", conn);
                cmd.Parameters.AddWithValue("l", n.Key);
                cmd.Parameters.AddWithValue("n", n.Value);
                cmd.ExecuteNonQuery();
                lock (map) map[n.Key] = n.Value;
            }
        }
    }

    /// <summary>The SQL Server type of a result column, from PostgreSQL's type of it.</summary>
    static class Columns
    {
        public static TypeInfo Of(string name, string pgType, List<object[]> rows, int i, Npgsql.Schema.NpgsqlDbColumn column)
        {
            var t = pgType.ToLowerInvariant();
            var ti = new TypeInfo { Name = name };
            switch (t)
            {
                case "boolean": ti.Type = TdsType.BitN; ti.MaxLen = 1; return ti;
                case "smallint": ti.Type = TdsType.IntN; ti.MaxLen = 2; return ti;
                case "integer": ti.Type = TdsType.IntN; ti.MaxLen = 4; return ti;
                case "bigint": case "oid": ti.Type = TdsType.IntN; ti.MaxLen = 8; return ti;
                case "real": ti.Type = TdsType.FltN; ti.MaxLen = 4; return ti;
                case "double precision": ti.Type = TdsType.FltN; ti.MaxLen = 8; return ti;
                case "uuid": ti.Type = TdsType.Guid; ti.MaxLen = 16; return ti;
                case "date": ti.Type = TdsType.DateN; return ti;
                case "bytea":
                    ti.Type = TdsType.BigVarBinary;
                    // The column's declared length is never read: the size is 8000, or max when a
                    // returned value is longer, while SQL Server reports the declared type.
                    ti.MaxLen = rows.Any(r => r[i] is byte[] b && b.Length > 8000) ? 0xFFFF : 8000;
                    return ti;
            }
            if (t.StartsWith("numeric"))
            {
                ti.Type = TdsType.DecimalN;
                if (column.NumericPrecision > 0) { ti.Prec = (byte)Math.Min(column.NumericPrecision.Value, 38); ti.Scale = (byte)(column.NumericScale ?? 0); }
                else { ti.Prec = 38; ti.Scale = (byte)Math.Min(rows.Select(r => r[i] is decimal d ? (int)d.Scale : 0).DefaultIfEmpty(0).Max(), 20); }
                if (ti.Prec > 38) ti.Prec = 38;
                return ti;
            }
            // Every timestamp type, with or without time zone, goes out as datetime, and every
            // time type with scale 7, whatever precision the column declares.
            if (t.StartsWith("timestamp")) { ti.Type = TdsType.DateTimN; ti.MaxLen = 8; return ti; }
            if (t.StartsWith("time")) { ti.Type = TdsType.TimeN; ti.Scale = 7; return ti; }
            for (int r = 0; r < rows.Count; r++)
                if (!(rows[r][i] is string) && !(rows[r][i] is DBNull))
                    rows[r][i] = Convert.ToString(rows[r][i], System.Globalization.CultureInfo.InvariantCulture);
            ti.Type = TdsType.NVarChar;
            ti.MaxLen = rows.Any(r => r[i] is string s && s.Length > 4000) ? 0xFFFF : 8000;
            return ti;
        }

        public static TypeInfo Of(string name, Type type)
        {
            if (type == typeof(bool)) return new TypeInfo { Name = name, Type = TdsType.BitN, MaxLen = 1 };
            if (type == typeof(int) || type == typeof(short)) return new TypeInfo { Name = name, Type = TdsType.IntN, MaxLen = 4 };
            if (type == typeof(long)) return new TypeInfo { Name = name, Type = TdsType.IntN, MaxLen = 8 };
            // A decimal of unknown column type always goes out as decimal(38,10), whatever scale
            // the value has.
            if (type == typeof(decimal)) return new TypeInfo { Name = name, Type = TdsType.DecimalN, Prec = 38, Scale = 10 };
            if (type == typeof(double)) return new TypeInfo { Name = name, Type = TdsType.FltN, MaxLen = 8 };
            if (type == typeof(Guid)) return new TypeInfo { Name = name, Type = TdsType.Guid, MaxLen = 16 };
            if (type == typeof(DateTime)) return new TypeInfo { Name = name, Type = TdsType.DateTimN, MaxLen = 8 };
            if (type == typeof(byte[])) return new TypeInfo { Name = name, Type = TdsType.BigVarBinary, MaxLen = 0xFFFF };
            return new TypeInfo { Name = name, Type = TdsType.NVarChar, MaxLen = 0xFFFF };
        }
    }
}
