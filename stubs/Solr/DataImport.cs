// Stand-in for Solr's data import handler (/dataimport) as SolrUtility.InvokeSolrImport calls it: full-import and
// delta-import (clean, commit, entity=...) and status. It reads the data-config file that SolrConfigUtility.WriteDbDataConfig
// writes (its dataSource's JDBC url, user and password name the SQL Server database) and runs the entities' queries through
// System.Data.SqlClient: each row of a top entity is a document, its child entities' rows add fields to it, a
// $deleteDocById column deletes. ${dih.request.clean}, ${dih.last_index_time}, ${dih.delta.X} and ${Parent.column} are
// filled in (also with the dataimporter. prefix). The import runs before the answer returns; status reads busy meanwhile.
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml.Linq;

namespace SolrStandIn
{
    /// <summary>
    /// Runs one import at a time through a monitor, so a full-import or delta-import sent while
    /// another runs gets the status with "A command is still running...". Run builds a Job that
    /// counts requests, rows, documents, deletions and skips. Import reads the config and
    /// dataimport.properties, clears the core on clean, and walks the chosen top entities over one
    /// open connection, and Entity recurses into child entities with a Scope that carries each
    /// parent row for Resolve and Lookup. Changes reach searches only through Core.Commit. A
    /// failure rolls the core back to its last commit, and dataimport.properties is rewritten only
    /// after every entity succeeded.
    /// </summary>
    class DataImport
    {
        const string DeleteDocById = "$deleteDocById";
        readonly Core m_core;
        readonly string m_conf;
        readonly object m_running = new object();
        volatile bool m_busy;
        string m_command = "status";
        XElement m_messages = Program.Lst("statusMessages");

        public DataImport(Core core, string confDir) { m_core = core; m_conf = confDir; }

        public XElement Run(Params p)
        {
            string command = p.Get("command") ?? "status";
            if (command == "status") return Status();
            if (command != "full-import" && command != "delta-import") throw new SolrException(400, "Unknown data import command: " + command);
            if (!Monitor.TryEnter(m_running))
            {
                var busy = Status();
                busy.Add(Program.Str("importResponse", "A command is still running..."));
                return busy;
            }
            try
            {
                m_busy = true;
                m_command = command;
                var run = new Job { Full = command == "full-import", Started = DateTime.Now };
                run.Clean = p.Flag("clean", run.Full);
                run.Request = p;
                try
                {
                    Import(run, p.All("entity").ToList());
                    if (p.Flag("commit", true)) m_core.Commit();
                    m_messages = Messages(run, "Indexing completed. Added/Updated: " + run.Docs + " documents. Deleted " + run.Deleted + " documents.");
                    if (p.Flag("commit", true)) m_messages.Add(Program.Str("Committed", Program.SolrDate(DateTime.UtcNow)));
                }
                catch (Exception ex)
                {
                    m_core.Rollback();
                    string failed = (run.Full ? "Full" : "Delta") + " Import failed: " + ex.Message;
                    m_messages = Messages(run, failed);
                    Console.Error.WriteLine(failed);
                    // A failed import answers with HTTP 500 here, whereas Solr's handler, which
                    // imports in the background, reports the failure only through its status
                    // messages.
                    throw new SolrException(500, failed);
                }
                finally { m_busy = false; }
                return Status();
            }
            finally { Monitor.Exit(m_running); }
        }

        XElement Status()
        {
            return new XElement("response", Program.Str("command", m_command), Program.Str("status", m_busy ? "busy" : "idle"),
                Program.Str("importResponse", ""), new XElement(m_messages));
        }

        static XElement Messages(Job run, string summary)
        {
            return Program.Lst("statusMessages",
                Program.Str("Total Requests made to DataSource", run.Requests.ToString()),
                Program.Str("Total Rows Fetched", run.Rows.ToString()),
                Program.Str("Total Documents Processed", run.Docs.ToString()),
                Program.Str("Total Documents Skipped", run.Skipped.ToString()),
                Program.Str(run.Full ? "Full Dump Started" : "Delta Dump started", run.Started.ToString("yyyy-MM-dd HH:mm:ss")),
                Program.Str("", summary),
                Program.Str("Time taken", (DateTime.Now - run.Started).ToString(@"h\:m\:s\.fff")));
        }

        class Job
        {
            public bool Full, Clean;
            public DateTime Started;
            public Params Request;
            public string DateFormat = "yyyy-MM-dd HH:mm:ss";
            public Dictionary<string, string> Properties;
            public int Requests, Rows, Docs, Deleted, Skipped;
            public SqlConnection Connection;
        }

        /// <summary>What ${...} can name: the request, the last index times, the delta key row and the parent entities' rows.</summary>
        class Scope
        {
            public List<KeyValuePair<string, Dictionary<string, object>>> Rows = new List<KeyValuePair<string, Dictionary<string, object>>>();
            public Dictionary<string, object> Delta;
            public Scope With(string entity, Dictionary<string, object> row)
            {
                var s = new Scope { Delta = Delta, Rows = new List<KeyValuePair<string, Dictionary<string, object>>>(Rows) };
                s.Rows.Add(new KeyValuePair<string, Dictionary<string, object>>(entity, row));
                return s;
            }
        }

        void Import(Job run, List<string> wanted)
        {
            string file = Path.Combine(m_conf, "db-data-config.xml");
            if (!File.Exists(file)) throw new SolrException(500, "There is no data import configuration " + file + " (SolrConfigUtility.WriteDbDataConfig writes it)");
            var config = XElement.Load(file);
            var writer = config.Element("propertyWriter");
            if (writer != null && writer.Attribute("dateFormat") != null) run.DateFormat = (string)writer.Attribute("dateFormat");
            run.Properties = ReadProperties();
            var entities = config.Element("document").Elements("entity").Where(e => wanted.Count == 0 || wanted.Contains((string)e.Attribute("name"))).ToList();
            if (run.Clean) m_core.DeleteAll();
            using (run.Connection = new SqlConnection(ConnectionString(config.Element("dataSource"))))
            {
                run.Connection.Open();
                foreach (var entity in entities)
                {
                    if (run.Full) { Entity(run, entity, (string)entity.Attribute("query"), new Scope(), null); continue; }
                    // Only deltaQuery is read, and only on top entities. deletedPkQuery and
                    // parentDeltaQuery, which Solr's handler uses to delete removed rows and to
                    // carry a child's changes up to its parent, are not run here. So a
                    // delta-import keeps rows removed from the database unless a query returns
                    // $deleteDocById, and it misses changes seen only in child tables.
                    string deltaQuery = (string)entity.Attribute("deltaQuery");
                    if (deltaQuery == null) continue;  // an entity without a deltaQuery has no delta
                    foreach (var key in Rows(run, Resolve(run, deltaQuery, new Scope())))
                    {
                        var scope = new Scope { Delta = key };
                        Entity(run, entity, (string)entity.Attribute("deltaImportQuery") ?? (string)entity.Attribute("query"), scope, null);
                    }
                }
            }
            run.Properties["last_index_time"] = run.Started.ToString(run.DateFormat, CultureInfo.InvariantCulture);
            foreach (var entity in entities) run.Properties[(string)entity.Attribute("name") + ".last_index_time"] = run.Properties["last_index_time"];
            File.WriteAllLines(Path.Combine(m_conf, "dataimport.properties"),
                new[] { "#" + DateTime.Now.ToString("R") }.Concat(run.Properties.Select(kv => kv.Key + "=" + kv.Value.Replace(":", "\\:"))));
        }

        /// <summary>Runs an entity's query: a top entity's rows become documents, a child's rows add fields to its parent's.</summary>
        void Entity(Job run, XElement entity, string query, Scope scope, List<KeyValuePair<string, string>> parent)
        {
            string name = (string)entity.Attribute("name");
            foreach (var row in Rows(run, Resolve(run, query, scope)))
            {
                object id;
                if (row.TryGetValue(DeleteDocById, out id))
                {
                    m_core.DeleteById(Text(id, run));
                    run.Deleted++;
                    continue;
                }
                var fields = parent ?? new List<KeyValuePair<string, string>>();
                foreach (var col in row.Where(c => c.Value != null && c.Value != DBNull.Value))
                    fields.Add(new KeyValuePair<string, string>(col.Key, Text(col.Value, run)));
                var inner = scope.With(name, row);
                foreach (var child in entity.Elements("entity")) Entity(run, child, (string)child.Attribute("query"), inner, fields);
                if (parent != null) continue;
                try { m_core.Add(fields); run.Docs++; }
                catch (SolrException ex) { run.Skipped++; Console.Error.WriteLine(name + ": " + ex.Message); }
            }
        }

        /// <summary>The rows of a query, read whole (a child's query runs on the same connection).</summary>
        static List<Dictionary<string, object>> Rows(Job run, string sql)
        {
            run.Requests++;
            var rows = new List<Dictionary<string, object>>();
            using (var cmd = new SqlCommand(sql, run.Connection) { CommandTimeout = 0 })
            using (var r = cmd.ExecuteReader())
                while (r.Read())
                {
                    var row = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
                    for (int i = 0; i < r.FieldCount; i++) row[r.GetName(i)] = r.GetValue(i);
                    rows.Add(row);
                    run.Rows++;
                }
            return rows;
        }

        string Resolve(Job run, string text, Scope scope)
        {
            return Regex.Replace(text ?? "", @"\$\{([^}]+)\}", m => Lookup(run, m.Groups[1].Value, scope) ?? "");
        }

        string Lookup(Job run, string name, Scope scope)
        {
            foreach (string prefix in new[] { "dih.", "dataimporter." })
            {
                if (!name.StartsWith(prefix, StringComparison.Ordinal)) continue;
                string rest = name.Substring(prefix.Length);
                if (rest == "last_index_time") return LastIndexTime(run, "last_index_time");
                if (rest == "request.clean") return run.Clean ? "true" : "false";
                if (rest.StartsWith("request.", StringComparison.Ordinal)) return run.Request.Get(rest.Substring(8));
                if (rest.StartsWith("delta.", StringComparison.Ordinal) && scope.Delta != null) return Value(scope.Delta, rest.Substring(6), run);
                return null;
            }
            int dot = name.LastIndexOf('.');
            if (dot < 0) return null;
            string entity = name.Substring(0, dot), column = name.Substring(dot + 1);
            if (column == "last_index_time") return LastIndexTime(run, entity + ".last_index_time");
            var row = scope.Rows.LastOrDefault(r => string.Equals(r.Key, entity, StringComparison.OrdinalIgnoreCase)).Value;
            return row == null ? null : Value(row, column, run);
        }

        static string Value(Dictionary<string, object> row, string column, Job run)
        {
            object v;
            return row.TryGetValue(column, out v) ? Text(v, run) : null;
        }

        /// <summary>The last import's start (dataimport.properties), the epoch before the first.</summary>
        static string LastIndexTime(Job run, string key)
        {
            string v;
            return run.Properties.TryGetValue(key, out v) || run.Properties.TryGetValue("last_index_time", out v) ? v
                : new DateTime(1970, 1, 1).ToString(run.DateFormat, CultureInfo.InvariantCulture);
        }

        static string Text(object v, Job run)
        {
            if (v == null || v == DBNull.Value) return null;
            if (v is DateTime) return ((DateTime)v).ToString(run.DateFormat, CultureInfo.InvariantCulture);
            if (v is bool) return (bool)v ? "true" : "false";
            return Convert.ToString(v, CultureInfo.InvariantCulture);
        }

        Dictionary<string, string> ReadProperties()
        {
            var props = new Dictionary<string, string>();
            string file = Path.Combine(m_conf, "dataimport.properties");
            if (File.Exists(file))
                foreach (string line in File.ReadAllLines(file).Where(l => !l.StartsWith("#") && l.Contains("=")))
                    props[line.Substring(0, line.IndexOf('='))] = line.Substring(line.IndexOf('=') + 1).Replace("\\:", ":");
            return props;
        }

        /// <summary>
        /// The SqlClient connection string of the dataSource: jdbc:jtds:sqlserver://host[:port][/db][;databaseName=db] or
        /// jdbc:sqlserver://host[\instance][:port][;databaseName=db][;integratedSecurity=true], with user and password.
        /// </summary>
        static string ConnectionString(XElement ds)
        {
            if (ds == null) throw new SolrException(500, "The data import configuration has no dataSource");
            string url = (string)ds.Attribute("url") ?? "";
            var m = Regex.Match(url, @"^jdbc:(?:jtds:)?sqlserver://([^;/]*)(?:/([^;]*))?(.*)$");
            if (!m.Success) throw new SolrException(500, "Not a SQL Server JDBC url: " + url);
            var props = m.Groups[3].Value.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries).Select(s => s.Split(new[] { '=' }, 2))
                .Where(kv => kv.Length == 2).ToDictionary(kv => kv[0], kv => kv[1], StringComparer.OrdinalIgnoreCase);
            var b = new SqlConnectionStringBuilder { DataSource = m.Groups[1].Value.Replace(':', ',') };
            string db, flag;
            if (props.TryGetValue("databaseName", out db) || props.TryGetValue("database", out db) || (db = m.Groups[2].Value).Length > 0) b.InitialCatalog = db;
            if (props.TryGetValue("integratedSecurity", out flag) && flag == "true") b.IntegratedSecurity = true;
            else { b.UserID = (string)ds.Attribute("user") ?? ""; b.Password = (string)ds.Attribute("password") ?? ""; }
            return b.ConnectionString;
        }
    }
}
