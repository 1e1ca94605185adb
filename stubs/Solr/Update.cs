// Stand-in for Solr's /update handler as SolrUtility.UpdateRecords posts to it: JSON commands (add, delete by id or
// query, commit; a key may repeat, as SolrRecordCollection.Json writes them) or their XML form (SolrRecordCollection.XmlDocument),
// then commit=true / optimize=true from the URL.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Newtonsoft.Json;

namespace SolrStandIn
{
    static class Update
    {
        public static void Apply(Core core, string body, Params p)
        {
            bool commit = false;
            if (body.TrimStart().StartsWith("<")) commit = ApplyXml(core, XElement.Parse(body));
            else if (body.Trim().Length > 0)
            {
                var reader = new JsonTextReader(new StringReader(body)) { DateParseHandling = DateParseHandling.None };
                reader.Read();
                object root = Read(reader);
                var commands = root as List<KeyValuePair<string, object>>;
                if (commands == null) foreach (var d in AsList(root)) core.Add(Fields(d));  // an array of documents
                else foreach (var c in commands)
                    {
                        switch (c.Key)
                        {
                            case "add":
                                var add = (List<KeyValuePair<string, object>>)c.Value;
                                // Only the document is taken from an add command, and options
                                // beside it such as overwrite or commitWithin have no effect,
                                // while Solr applies them.
                                core.Add(Fields(add.Where(kv => kv.Key == "doc").Select(kv => kv.Value).FirstOrDefault() ?? add));
                                break;
                            case "delete":
                                foreach (var del in AsList(c.Value))
                                {
                                    var o = del as List<KeyValuePair<string, object>>;
                                    if (o == null) core.DeleteById((string)del);
                                    else foreach (var kv in o)
                                            if (kv.Key == "id") core.DeleteById((string)kv.Value);
                                            else if (kv.Key == "query") core.DeleteByQuery((string)kv.Value);
                                }
                                break;
                            // Optimize only commits here, while Solr also merges the index
                            // segments.
                            case "commit": case "optimize": commit = true; break;
                            default: throw new SolrException(400, "Unknown command '" + c.Key + "'");
                        }
                    }
            }
            if (commit || p.Flag("commit", false) || p.Flag("optimize", false)) core.Commit();
        }

        static bool ApplyXml(Core core, XElement root)
        {
            bool commit = false;
            foreach (var e in root.Name == "update" ? root.Elements() : new[] { root })
            {
                if (e.Name == "add")
                    foreach (var doc in e.Elements("doc"))
                        core.Add(doc.Elements("field").Select(f => new KeyValuePair<string, string>((string)f.Attribute("name"), f.Value)));
                else if (e.Name == "delete")
                {
                    foreach (var id in e.Elements("id")) core.DeleteById(id.Value);
                    foreach (var q in e.Elements("query")) core.DeleteByQuery(q.Value);
                }
                else if (e.Name == "commit" || e.Name == "optimize") commit = true;
                else throw new SolrException(400, "Unknown command '" + e.Name + "'");
            }
            return commit;
        }

        /// <summary>A document's fields; an array value gives the field once per element.</summary>
        static IEnumerable<KeyValuePair<string, string>> Fields(object doc)
        {
            var fields = doc as List<KeyValuePair<string, object>>;
            if (fields == null) throw new SolrException(400, "Expected a document object");
            return fields.SelectMany(kv => AsList(kv.Value).Where(v => v != null).Select(v => new KeyValuePair<string, string>(kv.Key, v.ToString()))).ToList();
        }

        static IEnumerable<object> AsList(object value) { return value as List<object> ?? new List<object> { value }; }

        /// <summary>A JSON value: an object as its properties in order (names may repeat), an array, or a scalar as text.</summary>
        static object Read(JsonTextReader r)
        {
            switch (r.TokenType)
            {
                case JsonToken.StartObject:
                    var o = new List<KeyValuePair<string, object>>();
                    while (r.Read() && r.TokenType == JsonToken.PropertyName)
                    {
                        string name = (string)r.Value;
                        r.Read();
                        o.Add(new KeyValuePair<string, object>(name, Read(r)));
                    }
                    return o;
                case JsonToken.StartArray:
                    var a = new List<object>();
                    while (r.Read() && r.TokenType != JsonToken.EndArray) a.Add(Read(r));
                    return a;
                case JsonToken.Null: return null;
                case JsonToken.Boolean: return (bool)r.Value ? "true" : "false";
                default: return Convert.ToString(r.Value, System.Globalization.CultureInfo.InvariantCulture);
            }
        }
    }
}
