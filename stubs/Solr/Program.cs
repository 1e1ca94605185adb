// Stand-in for the Apache Solr server of the global search (a Java server that can't be had here): one core
// (<SolrURL> = http://127.0.0.1:<Port>/solr/<Core>) with the requests that 010 SolrUtility and 018 CairsNetSolrUtility
// send: /select, /update and /update/json, /dataimport, /admin/ping and /admin/luke, answered in Solr's XML.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Threading;
using System.Xml.Linq;
using Newtonsoft.Json.Linq;

namespace SolrStandIn
{
    static class Program
    {
        static Core s_core;
        static DataImport s_import;
        static string s_prefix;

        static int Main()
        {
            var json = JObject.Parse(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "appsettings.json")));
            int port = int.Parse(Environment.GetEnvironmentVariable("SOLR_PORT") ?? (string)json["Port"]);
            string home = Environment.GetEnvironmentVariable("SOLR_HOME") ?? (string)json["Home"];
            string coreName = (string)json["Core"];
            string coreDir = Path.Combine(home, "cairs", "solr", coreName);
            Directory.CreateDirectory(Path.Combine(coreDir, "conf"));
            s_core = new Core(Path.Combine(coreDir, "data", "index.json"));
            s_import = new DataImport(s_core, Path.Combine(coreDir, "conf"));
            s_prefix = "/solr/" + coreName;
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
            listener.Start();
            Console.WriteLine("Solr stand-in: http://127.0.0.1:" + port + s_prefix + " (home " + home + ", " + s_core.Count + " documents)");
            while (true)
            {
                var ctx = listener.GetContext();
                ThreadPool.QueueUserWorkItem(_ => Handle(ctx));
            }
        }

        static void Handle(HttpListenerContext ctx)
        {
            var started = DateTime.UtcNow;
            int status = 200;
            XElement body;
            try
            {
                // Parameters come only from the URL query here, so a form-encoded POST body is
                // ignored, while Solr also reads request parameters from such a body.
                var p = Params.Parse(ctx.Request.Url.Query);
                string path = ctx.Request.Url.AbsolutePath.TrimEnd('/');
                if (!path.StartsWith(s_prefix + "/", StringComparison.Ordinal))
                    throw new SolrException(404, "No such core: this stand-in serves " + s_prefix);
                string handler = path.Substring(s_prefix.Length);
                string wt = p.Get("wt");
                // Any wt other than xml gets a 400 here, where Solr also answers json and its
                // other response writers.
                if (wt != null && wt != "xml") throw new SolrException(400, "Only wt=xml is answered here");
                switch (handler)
                {
                    case "/select": body = Search.Select(s_core, p); break;
                    case "/update":
                    case "/update/json":
                        string text;
                        using (var r = new StreamReader(ctx.Request.InputStream, Encoding.UTF8)) text = r.ReadToEnd();
                        Update.Apply(s_core, text, p);
                        body = new XElement("response"); break;
                    case "/dataimport": body = s_import.Run(p); break;
                    case "/admin/ping": body = new XElement("response", Str("status", "OK")); break;
                    case "/admin/luke": body = s_core.Luke(); break;
                    default: throw new SolrException(404, "No handler " + handler + " here");
                }
            }
            catch (Exception ex)
            {
                var se = ex as SolrException;
                status = se != null ? se.Code : 500;
                if (se == null) Console.Error.WriteLine(ex);
                body = new XElement("response", Lst("error", Str("msg", ex.Message), Int("code", status)));
            }
            body.AddFirst(Lst("responseHeader", Int("status", status == 200 ? 0 : status), Int("QTime", (int)(DateTime.UtcNow - started).TotalMilliseconds)));
            try
            {
                byte[] bytes = Encoding.UTF8.GetBytes(new XDocument(new XDeclaration("1.0", "UTF-8", null), body).Declaration + "\n" + body.ToString(SaveOptions.DisableFormatting));
                ctx.Response.StatusCode = status;
                ctx.Response.ContentType = "application/xml; charset=UTF-8";
                ctx.Response.ContentLength64 = bytes.Length;
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                ctx.Response.Close();
            }
            catch (Exception ex) { Console.Error.WriteLine(ex.Message); }
        }

        public static XElement Lst(string name, params object[] content) { return new XElement("lst", new XAttribute("name", name), content); }
        public static XElement Str(string name, string value) { return new XElement("str", new XAttribute("name", name), value); }
        public static XElement Int(string name, long value) { return new XElement(value > int.MaxValue ? "long" : "int", new XAttribute("name", name), value); }
        public static string SolrDate(DateTime utc) { return utc.ToString("yyyy-MM-dd'T'HH:mm:ss.fff'Z'"); }
    }

    /// <summary>A request's parameters, in order, a name may come more than once (fq, entity).</summary>
    class Params : List<KeyValuePair<string, string>>
    {
        public static Params Parse(string query)
        {
            var p = new Params();
            foreach (var part in query.TrimStart('?').Split('&'))
            {
                if (part.Length == 0) continue;
                int eq = part.IndexOf('=');
                string name = Decode(eq < 0 ? part : part.Substring(0, eq)), value = eq < 0 ? "" : Decode(part.Substring(eq + 1));
                p.Add(new KeyValuePair<string, string>(name, value));
            }
            return p;
        }
        public static string Decode(string s) { return Uri.UnescapeDataString(s.Replace('+', ' ')); }
        public string Get(string name) { return this.Where(kv => kv.Key == name).Select(kv => kv.Value).FirstOrDefault(); }
        public IEnumerable<string> All(string name) { return this.Where(kv => kv.Key == name).Select(kv => kv.Value); }
        /// <summary>
        /// Only "true" and "on" count as true here and any other text is false; Solr also takes
        /// "yes" and rejects text it cannot read as a boolean.
        /// </summary>
        public bool Flag(string name, bool dflt) { string v = Get(name); return v == null ? dflt : v == "true" || v == "on"; }
        /// <summary>
        /// A value that is not a whole number falls back to the default here, where Solr answers
        /// such a number parameter with a 400 error.
        /// </summary>
        public int Number(string name, int dflt) { int n; return int.TryParse(Get(name), out n) ? n : dflt; }
    }

    class SolrException : Exception
    {
        public readonly int Code;
        public SolrException(int code, string message) : base(message) { Code = code; }
    }
}
