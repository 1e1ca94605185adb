// Stand-in for Solr's /select handler as the global search asks it (CairsNetSolrUtility.GetSearchResults): q, fq
// (with {!tag=...}), start and rows, facet.field (with {!ex=...}), hl.tag.pre/hl.tag.post and hl=off; the result, the
// facet counts and the highlighting in the XML that SearchResultCollection reads.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Xml.Linq;

namespace SolrStandIn
{
    static class Search
    {
        const int FragSize = 100;

        public static XElement Select(Core core, Params p)
        {
            string q = p.Get("q");
            if (string.IsNullOrWhiteSpace(q)) throw new SolrException(400, "no query (q) given");
            var query = QueryParser.Parse(q);
            var filters = p.All("fq").Where(f => f.Trim().Length > 0).Select(f =>
            {
                Dictionary<string, string> local;
                var node = QueryParser.Parse(QueryParser.LocalParams(f, out local));
                string tag;
                local.TryGetValue("tag", out tag);
                return new { Tags = (tag ?? "").Split(','), Node = node };
            }).ToList();
            var docs = core.Committed;
            var scored = docs.Select(d => new { Doc = d, Score = query.Score(d) }).Where(x => x.Score > 0).ToList();
            var hits = scored.Where(x => filters.All(f => f.Node.Score(x.Doc) > 0)).OrderByDescending(x => x.Score).ThenBy(x => x.Doc.Seq).ToList();
            int start = Math.Max(0, p.Number("start", 0)), rows = Math.Max(0, p.Number("rows", 10));
            var page = hits.Skip(start).Take(rows).Select(x => x.Doc).ToList();
            var response = new XElement("response", new XElement("result", new XAttribute("name", "response"),
                new XAttribute("numFound", hits.Count), new XAttribute("start", start), page.Select(DocXml)));

            // Facets are counted unless facet is false, whereas Solr counts none unless facet=true
            // is sent.
            if (p.Flag("facet", true))
            {
                var fields = Program.Lst("facet_fields");
                foreach (string ff in p.All("facet.field"))
                {
                    Dictionary<string, string> local;
                    string field = QueryParser.LocalParams(ff, out local);
                    string ex;
                    var excluded = local.TryGetValue("ex", out ex) ? ex.Split(',') : new string[0];
                    // The counts leave out the filters tagged with the excluded tags (the category filter), so every category's count shows.
                    var counted = scored.Where(x => filters.Where(f => !f.Tags.Intersect(excluded).Any()).All(f => f.Node.Score(x.Doc) > 0));
                    // facet.mincount defaults to 1 here, while Solr's default of 0 also lists
                    // values with no matching document.
                    int mincount = p.Number("facet.mincount", 1), limit = p.Number("facet.limit", 100);
                    var counts = counted.SelectMany(x => x.Doc.Values(field).Distinct()).GroupBy(v => v)
                        .Select(g => new { Value = g.Key, Count = g.Count() }).Where(c => c.Count >= mincount)
                        .OrderByDescending(c => c.Count).ThenBy(c => c.Value, StringComparer.Ordinal).ToList();
                    fields.Add(Program.Lst(local.ContainsKey("key") ? local["key"] : field,
                        (limit < 0 ? counts : counts.Take(limit)).Select(c => Program.Int(c.Value, c.Count))));
                }
                response.Add(Program.Lst("facet_counts", Program.Lst("facet_queries"), fields));
            }

            var words = query.Words().ToList();
            // Highlighting runs unless hl is false, whereas Solr highlights only when hl=true is
            // sent.
            if (p.Flag("hl", true) && words.Count > 0)
            {
                string pre = p.Get("hl.tag.pre") ?? p.Get("hl.simple.pre") ?? "<em>", post = p.Get("hl.tag.post") ?? p.Get("hl.simple.post") ?? "</em>";
                var hl = Program.Lst("highlighting");
                foreach (var d in page)
                {
                    var lst = Program.Lst(d.Id);
                    // Only PrimarySearch and SecondarySearch are highlighted here, whatever hl.fl
                    // asks for.
                    foreach (string field in new[] { Core.Primary, Core.Secondary })
                    {
                        string fragment = d.Values(field).Select(v => Highlight(v, words, pre, post)).FirstOrDefault(h => h != null);
                        if (fragment != null) lst.Add(new XElement("arr", new XAttribute("name", field), new XElement("str", fragment)));
                    }
                    hl.Add(lst);
                }
                response.Add(hl);
            }
            return response;
        }

        /// <summary>A document's stored fields; SecondarySearch and fields with more than one value as arrays.</summary>
        static XElement DocXml(Doc d)
        {
            var x = new XElement("doc");
            foreach (var g in d.Fields.GroupBy(f => f.Key))
            {
                var values = g.Select(f => f.Value).ToList();
                if (values.Count == 1 && g.Key != Core.Secondary) x.Add(Program.Str(g.Key, values[0]));
                else x.Add(new XElement("arr", new XAttribute("name", g.Key), values.Select(v => new XElement("str", v))));
            }
            x.Add(new XElement("date", new XAttribute("name", "IndexedDate"), Program.SolrDate(d.Indexed)));
            return x;
        }

        /// <summary>The value (a fragment of it when long) with the matching words between the tags; null when none matches.</summary>
        static string Highlight(string value, List<Func<string, bool>> words, string pre, string post)
        {
            var tokens = Core.Tokens(value).Where(t => words.Any(w => w(t.Text))).ToList();
            if (tokens.Count == 0) return null;
            int from = value.Length <= FragSize ? 0 : Math.Max(0, Math.Min(tokens[0].Start - FragSize / 5, value.Length - FragSize));
            int to = Math.Min(value.Length, from + FragSize), last = from;
            var sb = new StringBuilder();
            foreach (var t in tokens.Where(t => t.Start >= from && t.End <= to))
            {
                sb.Append(value, last, t.Start - last).Append(pre).Append(value, t.Start, t.End - t.Start).Append(post);
                last = t.End;
            }
            return sb.Append(value, last, to - last).ToString();
        }
    }
}
