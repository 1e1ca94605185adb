// Stand-in for the Apache Solr core's index: documents keyed by GUID (the unique key), searched after a commit,
// kept in a file between runs.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json;

namespace SolrStandIn
{
    /// <summary>A document: its fields in order (a name given more than once is multi-valued).</summary>
    class Doc
    {
        public List<KeyValuePair<string, string>> Fields = new List<KeyValuePair<string, string>>();
        public DateTime Indexed;
        public long Seq;
        public string Id { get { return Values(Core.UniqueKey).FirstOrDefault(); } }
        public IEnumerable<string> Values(string name) { return Fields.Where(f => f.Key == name).Select(f => f.Value); }
        public void Add(string name, string value) { Fields.Add(new KeyValuePair<string, string>(name, value)); }
    }

    class Core
    {
        public const string UniqueKey = "GUID";
        // The schema's copy fields: PrimarySearchField_* columns make the title (PrimarySearch), SecondarySearchField_* the snippets.
        public const string Primary = "PrimarySearch", Secondary = "SecondarySearch";

        readonly object m_lock = new object();
        readonly Dictionary<string, Doc> m_working = new Dictionary<string, Doc>(StringComparer.OrdinalIgnoreCase);
        readonly string m_file;
        long m_seq;
        /// <summary>What searches see: the documents as of the last commit, in the order they were added.</summary>
        public Doc[] Committed = new Doc[0];
        public DateTime? LastModified;

        public Core(string file)
        {
            m_file = file;
            if (!File.Exists(file)) return;
            var saved = JsonConvert.DeserializeObject<Saved>(File.ReadAllText(file));
            foreach (var d in saved.Docs) { m_working[d.Id] = d; m_seq = Math.Max(m_seq, d.Seq); }
            LastModified = saved.LastModified;
            Committed = m_working.Values.OrderBy(d => d.Seq).ToArray();
        }

        class Saved { public DateTime? LastModified; public List<Doc> Docs; }

        public int Count { get { return Committed.Length; } }

        /// <summary>Adds or replaces a document, with the copy fields and IndexedDate (the schema's default NOW).</summary>
        public void Add(IEnumerable<KeyValuePair<string, string>> fields)
        {
            var doc = new Doc { Indexed = DateTime.UtcNow };
            var primary = new List<string>();
            foreach (var f in fields)
            {
                if (f.Key == Primary || f.Key.StartsWith(Primary + "Field_", StringComparison.Ordinal)) primary.Add(f.Value);
                if (f.Key != Primary) doc.Fields.Add(f);
            }
            if (primary.Count > 0) doc.Add(Primary, string.Join(" ", primary));
            foreach (var f in fields.Where(f => f.Key.StartsWith(Secondary + "Field_", StringComparison.Ordinal)).ToList()) doc.Add(Secondary, f.Value);
            if (doc.Values(UniqueKey).Count() != 1) throw new SolrException(400, "Document is missing mandatory uniqueKey field: " + UniqueKey);
            lock (m_lock) { doc.Seq = ++m_seq; m_working[doc.Id] = doc; }
        }

        public void DeleteById(string id) { lock (m_lock) m_working.Remove(id); }

        public void DeleteByQuery(string query)
        {
            var q = QueryParser.Parse(query);
            lock (m_lock) foreach (var d in m_working.Values.Where(d => q.Score(d) > 0).ToList()) m_working.Remove(d.Id);
        }

        public void DeleteAll() { lock (m_lock) m_working.Clear(); }

        /// <summary>Makes the changes since the last commit visible to searches and saves the index.</summary>
        public void Commit()
        {
            lock (m_lock)
            {
                Committed = m_working.Values.OrderBy(d => d.Seq).ToArray();
                LastModified = DateTime.UtcNow;
                Directory.CreateDirectory(Path.GetDirectoryName(m_file));
                File.WriteAllText(m_file, JsonConvert.SerializeObject(new Saved { LastModified = LastModified, Docs = Committed.ToList() }));
            }
        }

        /// <summary>Drops the changes since the last commit (a failed data import).</summary>
        public void Rollback()
        {
            lock (m_lock) { m_working.Clear(); foreach (var d in Committed) m_working[d.Id] = d; }
        }

        /// <summary>The index section of /admin/luke; lastModified only once something was committed, as Solr.</summary>
        public XElement Luke()
        {
            var index = Program.Lst("index", Program.Int("numDocs", Committed.Length), Program.Int("maxDoc", Committed.Length),
                Program.Int("deletedDocs", 0), new XElement("bool", new XAttribute("name", "current"), "true"));
            if (LastModified.HasValue) index.Add(new XElement("date", new XAttribute("name", "lastModified"), Program.SolrDate(LastModified.Value)));
            return new XElement("response", index);
        }

        /// <summary>The text analysis of the searched fields: lower-case runs of letters and digits, with their offsets.</summary>
        public static IEnumerable<Token> Tokens(string text)
        {
            int i = 0;
            while (i < text.Length)
            {
                if (!char.IsLetterOrDigit(text[i])) { i++; continue; }
                int start = i;
                while (i < text.Length && char.IsLetterOrDigit(text[i])) i++;
                yield return new Token { Text = text.Substring(start, i - start).ToLowerInvariant(), Start = start, End = i };
            }
        }

        /// <summary>Fields searched by words (the others match their whole value).</summary>
        public static bool IsText(string field)
        {
            return field == Primary || field == Secondary || field.StartsWith(Primary + "Field_", StringComparison.Ordinal)
                || field.StartsWith(Secondary + "Field_", StringComparison.Ordinal);
        }
    }

    struct Token { public string Text; public int Start, End; }
}
