// Stand-in for Solr's standard query parser, with what the program's queries use: words joined by AND/OR
// (a field-less word searches PrimarySearch and SecondarySearch), the trailing ~ fuzzy form, * and ? wildcards,
// "phrases", field:value and field:("a" OR "b"), field:[* TO *], *:*, +/- and NOT, parentheses, {!tag=...} local params.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace SolrStandIn
{
    abstract class Node
    {
        /// <summary>0 when the document doesn't match, else a relevance (a title hit counts twice).</summary>
        public abstract double Score(Doc d);
        /// <summary>The word matchers of the positive terms (for highlighting).</summary>
        public virtual IEnumerable<Func<string, bool>> Words() { yield break; }
        /// <summary>A word query whose text has no word (the analysis leaves nothing): its clause is dropped.</summary>
        public virtual bool Empty { get { return false; } }
    }


    class Term : Node
    {
        public string Field, Text;
        public int Fuzzy = -1;
        public bool Phrase;

        public override double Score(Doc d)
        {
            if (Field == "*" || (Field == null && Text == "*")) return 1;
            // Fields that are not text compare their whole value ignoring case here, whereas a
            // Solr string field matches only the exact value, case included.
            if (Field != null && !Core.IsText(Field))
            {
                var values = d.Values(Field);
                if (Text == "*") return values.Any() ? 1 : 0;
                var re = Phrase ? null : Wildcard(Text);
                return values.Any(v => re != null ? re.IsMatch(v) : string.Equals(v, Text, StringComparison.OrdinalIgnoreCase)) ? 1 : 0;
            }
            // Relevance here is the number of word hits, with PrimarySearch hits counted twice,
            // not Lucene's similarity scoring, so the order of hits can differ from Solr's.
            double score = 0;
            foreach (string f in Field == null ? new[] { Core.Primary, Core.Secondary } : new[] { Field })
                foreach (string v in d.Values(f))
                    score += Hits(v) * (f == Core.Primary ? 2 : 1);
            return score;
        }

        /// <summary>How often the words occur in a text value, one after the other.</summary>
        int Hits(string value)
        {
            var matchers = WordMatchers().ToList();
            if (matchers.Count == 0) return 0;
            var tokens = Core.Tokens(value).Select(t => t.Text).ToList();
            int hits = 0;
            for (int i = 0; i + matchers.Count <= tokens.Count; i++)
                if (Enumerable.Range(0, matchers.Count).All(k => matchers[k](tokens[i + k]))) hits++;
            return hits;
        }

        /// <summary>One matcher per word of the term's text as the text fields are analysed.</summary>
        IEnumerable<Func<string, bool>> WordMatchers()
        {
            var re = Phrase ? null : Wildcard(Text.ToLowerInvariant());
            if (re != null) { yield return t => re.IsMatch(t); yield break; }
            foreach (var w in Core.Tokens(Text))
            {
                string word = w.Text;
                int fuzzy = Fuzzy;
                if (fuzzy < 0) yield return t => t == word;
                // Lucene's fuzzy match: at most N edits (default 2), fewer than either word's length.
                else yield return t => { int ed = Edits(word, t); return ed <= fuzzy && ed < Math.Min(word.Length, t.Length); };
            }
        }

        public override bool Empty { get { return (Field == null || Core.IsText(Field)) && Text != "*" && !WordMatchers().Any(); } }

        public override IEnumerable<Func<string, bool>> Words()
        {
            if (Field == null || Core.IsText(Field)) foreach (var m in WordMatchers()) yield return m;
        }

        static Regex Wildcard(string text)
        {
            if (text.IndexOfAny(new[] { '*', '?' }) < 0) return null;
            return new Regex("^" + Regex.Escape(text).Replace("\\*", ".*").Replace("\\?", ".") + "$", RegexOptions.IgnoreCase);
        }

        /// <summary>Edit distance with transpositions (optimal string alignment).</summary>
        static int Edits(string a, string b)
        {
            var d = new int[a.Length + 1, b.Length + 1];
            for (int i = 0; i <= a.Length; i++) d[i, 0] = i;
            for (int j = 0; j <= b.Length; j++) d[0, j] = j;
            for (int i = 1; i <= a.Length; i++)
                for (int j = 1; j <= b.Length; j++)
                {
                    int cost = a[i - 1] == b[j - 1] ? 0 : 1;
                    d[i, j] = Math.Min(Math.Min(d[i - 1, j] + 1, d[i, j - 1] + 1), d[i - 1, j - 1] + cost);
                    if (i > 1 && j > 1 && a[i - 1] == b[j - 2] && a[i - 2] == b[j - 1]) d[i, j] = Math.Min(d[i, j], d[i - 2, j - 2] + 1);
                }
            return d[a.Length, b.Length];
        }
    }

    class Range : Node
    {
        public string Field, Low, High;
        public override double Score(Doc d)
        {
            // Bounds compare as ordinal strings here, so numbers and dates of differing length
            // sort by text; Solr compares numeric and date fields by value.
            return d.Values(Field).Any(v => (Low == "*" || string.CompareOrdinal(v, Low) >= 0) && (High == "*" || string.CompareOrdinal(v, High) <= 0)) ? 1 : 0;
        }
    }

    enum Occur { Should, Must, MustNot }

    class Bool : Node
    {
        public List<KeyValuePair<Occur, Node>> Clauses = new List<KeyValuePair<Occur, Node>>();

        public override double Score(Doc d)
        {
            double score = 0;
            bool any = false, should = false;
            foreach (var c in Clauses.Where(c => !c.Value.Empty))
            {
                double s = c.Value.Score(d);
                if (c.Key == Occur.MustNot) { if (s > 0) return 0; continue; }
                if (c.Key == Occur.Must) { if (s <= 0) return 0; any = true; }
                else { should = true; if (s > 0) any = true; }
                score += s;
            }
            // A query of prohibited clauses only matches all other documents (as Solr does for a whole query).
            if (!should && Clauses.Any(c => !c.Value.Empty) && Clauses.Where(c => !c.Value.Empty).All(c => c.Key == Occur.MustNot)) return 1;
            return any ? score : 0;
        }

        public override IEnumerable<Func<string, bool>> Words()
        {
            return Clauses.Where(c => c.Key != Occur.MustNot).SelectMany(c => c.Value.Words());
        }
    }

    static class QueryParser
    {
        /// <summary>Splits "{!tag=ctgry}query" into the local params and the query.</summary>
        public static string LocalParams(string text, out Dictionary<string, string> local)
        {
            local = new Dictionary<string, string>();
            var m = Regex.Match(text, @"^\s*\{!([^}]*)\}");
            if (!m.Success) return text;
            foreach (var kv in m.Groups[1].Value.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                var p = kv.Split(new[] { '=' }, 2);
                local[p[0]] = p.Length > 1 ? p[1] : "";
            }
            return text.Substring(m.Length);
        }

        public static Node Parse(string text)
        {
            int pos = 0;
            var node = ParseBool(text, ref pos, null);
            if (pos < text.Length) throw new SolrException(400, "Cannot parse '" + text + "' at " + pos);
            return node;
        }

        static Node ParseBool(string s, ref int pos, string field)
        {
            var b = new Bool();
            bool and = false;
            while (true)
            {
                SkipSpace(s, ref pos);
                if (pos >= s.Length || s[pos] == ')') break;
                string word = PeekWord(s, pos);
                if (word == "AND" || word == "&&") { pos += word.Length; and = true; continue; }
                if (word == "OR" || word == "||") { pos += word.Length; and = false; continue; }
                var occur = Occur.Should;
                if (word == "NOT") { pos += 3; occur = Occur.MustNot; SkipSpace(s, ref pos); }
                else if (s[pos] == '+') { pos++; occur = Occur.Must; }
                else if (s[pos] == '-') { pos++; occur = Occur.MustNot; }
                var clause = ParseClause(s, ref pos, field);
                if (and)
                {
                    // "a AND b": both are required (the earlier one unless it is prohibited).
                    int last = b.Clauses.Count - 1;
                    if (last >= 0 && b.Clauses[last].Key == Occur.Should) b.Clauses[last] = new KeyValuePair<Occur, Node>(Occur.Must, b.Clauses[last].Value);
                    if (occur == Occur.Should) occur = Occur.Must;
                }
                b.Clauses.Add(new KeyValuePair<Occur, Node>(occur, clause));
                and = false;
            }
            return b.Clauses.Count == 1 && b.Clauses[0].Key == Occur.Should ? b.Clauses[0].Value : b;
        }

        static Node ParseClause(string s, ref int pos, string field)
        {
            if (pos < s.Length && s[pos] == '(')
            {
                pos++;
                var inner = ParseBool(s, ref pos, field);
                Expect(s, ref pos, ')');
                return inner;
            }
            if (pos < s.Length && s[pos] == '"') return Quoted(s, ref pos, field);
            string term = ReadTerm(s, ref pos);
            if (pos < s.Length && s[pos] == ':' && field == null)
            {
                pos++;
                // Only the inclusive [a TO b] form is read; Solr's exclusive {a TO b} form and
                // mixed brackets are not understood here.
                if (pos < s.Length && s[pos] == '[')
                {
                    pos++;
                    SkipSpace(s, ref pos);
                    string low = ReadTerm(s, ref pos);
                    SkipSpace(s, ref pos);
                    if (ReadTerm(s, ref pos) != "TO") throw new SolrException(400, "Expected TO in a range");
                    SkipSpace(s, ref pos);
                    string high = ReadTerm(s, ref pos);
                    Expect(s, ref pos, ']');
                    return new Range { Field = term, Low = low, High = high };
                }
                return ParseClause(s, ref pos, term);
            }
            if (term.Length == 0) throw new SolrException(400, "Cannot parse '" + s + "' at " + pos);
            var t = new Term { Field = field, Text = term };
            Fuzzy(s, ref pos, t);
            return t;
        }

        static Node Quoted(string s, ref int pos, string field)
        {
            int end = s.IndexOf('"', pos + 1);
            if (end < 0) throw new SolrException(400, "Unclosed quote in '" + s + "'");
            var t = new Term { Field = field, Text = s.Substring(pos + 1, end - pos - 1), Phrase = true };
            pos = end + 1;
            if (pos < s.Length && s[pos] == '~') { pos++; ReadTerm(s, ref pos); }  // phrase slop: not used by the program
            return t;
        }

        static void Fuzzy(string s, ref int pos, Term t)
        {
            if (pos >= s.Length || s[pos] != '~') return;
            pos++;
            int start = pos;
            while (pos < s.Length && (char.IsDigit(s[pos]) || s[pos] == '.')) pos++;
            double n;
            // Any value below 1, ~0 included, gives 2 edits here; Lucene reads ~0 as no edits and
            // turns other fractions into edits by the word's length.
            t.Fuzzy = pos > start && double.TryParse(s.Substring(start, pos - start), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out n) && n >= 1 ? Math.Min(2, (int)n) : 2;
        }

        static string ReadTerm(string s, ref int pos)
        {
            int start = pos;
            while (pos < s.Length && !char.IsWhiteSpace(s[pos]) && "():\"[]{}^~".IndexOf(s[pos]) < 0)
            {
                if (s[pos] == '\\' && pos + 1 < s.Length) pos++;
                pos++;
            }
            return s.Substring(start, pos - start).Replace("\\", "");
        }

        static string PeekWord(string s, int pos)
        {
            int p = pos;
            return ReadTerm(s, ref p);
        }

        static void SkipSpace(string s, ref int pos) { while (pos < s.Length && char.IsWhiteSpace(s[pos])) pos++; }

        static void Expect(string s, ref int pos, char c)
        {
            SkipSpace(s, ref pos);
            if (pos >= s.Length || s[pos] != c) throw new SolrException(400, "Expected '" + c + "' in '" + s + "'");
            pos++;
        }
    }
}
