/*
 * Rewrites specific inline-styled span and p tags in an HTML string into semantic tags. ParseHtml
 * loads the markup with HtmlAgilityPack, and ConvertHtml walks the nodes depth-first. ReplaceHtml
 * then applies six regex passes to each node's inner HTML.
 */
namespace Unique.Meta.Custom
{
    using HtmlAgilityPack;
    using System;
    using System.Text.RegularExpressions;

    public class ConvertToCommon
    {
        public static string ParseHtml(string html)
        {
            HtmlDocument doc = new HtmlDocument();
            doc.LoadHtml(html);

            ConvertHtml(doc.DocumentNode);

            return doc.DocumentNode.InnerHtml;
        }

        /// <summary>
        /// Children are converted before their parent, and then the parent's whole InnerHtml is
        /// rewritten, so the document node reprocesses the full markup last. Tags that were already
        /// converted no longer match any pattern.
        /// </summary>
        public static void ConvertHtml(HtmlNode node)
        {
            if (node.HasChildNodes)
            {
                foreach (HtmlNode childNode in node.ChildNodes)
                {
                    ConvertHtml(childNode);
                }
            }

            node.InnerHtml = ReplaceHtml(node.InnerHtml);
        }

        /// <summary>
        /// The style attribute must match exactly, so &lt;span
        /// style="font-weight:bold;"&gt;Hi&lt;/span&gt; becomes &lt;strong&gt;Hi&lt;/strong&gt;,
        /// while a style with a space or an extra property is left as it is. Without
        /// RegexOptions.Singleline, content spanning a line break isn't matched. The lazy group
        /// stops at the first closing tag, and each pass runs on the previous pass's output.
        /// </summary>
        private static string ReplaceHtml(string html)
        {
            //underline
            string underline = Regex.Replace(html, @"<span style=""text-decoration:underline;"">(.*?)</span>", new MatchEvaluator(ReplaceUnderline));
            //bold
            string bold = Regex.Replace(underline, @"<span style=""font-weight:bold;"">(.*?)</span>", new MatchEvaluator(ReplaceBold));
            //italic
            string italic = Regex.Replace(bold, @"<span style=""font-style:italic;"">(.*?)</span>", new MatchEvaluator(ReplaceItalic));
            //heading 1
            string headingOne = Regex.Replace(italic, @"<p style=""font-size:22pt;"">(.*?)</p>", new MatchEvaluator(ReplaceHeadingOne));
            //heading 2
            string headingTwo = Regex.Replace(headingOne, @"<p style=""font-size:20pt;"">(.*?)</p>", new MatchEvaluator(ReplaceHeadingTwo));
            //heading 3
            string headingThree = Regex.Replace(headingTwo, @"<p style=""font-size:18pt;"">(.*?)</p>", new MatchEvaluator(ReplaceHeadingThree));

            return headingThree;
        }

        private static string ReplaceUnderline(Match m)
        {
            return "<u>" + m.Groups[1] + "</u>";
        }

        private static string ReplaceBold(Match m)
        {
            return "<strong>" + m.Groups[1] + "</strong>";
        }

        private static string ReplaceItalic(Match m)
        {
            return "<em>" + m.Groups[1] + "</em>";
        }

        private static string ReplaceHeadingOne(Match m)
        {
            return "<h1>" + m.Groups[1] + "</h1>";
        }

        private static string ReplaceHeadingTwo(Match m)
        {
            return "<h2>" + m.Groups[1] + "</h2>";
        }

        private static string ReplaceHeadingThree(Match m)
        {
            return "<h3>" + m.Groups[1] + "</h3>";
        }
    }
}
