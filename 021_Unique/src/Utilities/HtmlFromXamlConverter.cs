/*
 * Turns note XAML back into HTML by parsing it with XamlReader and walking the element tree.
 * ConvertXamlToHtml picks the walk by the type of the parsed root. AddBlock and AddInline then
 * recurse through blocks and inlines, each appending tags to one shared StringBuilder. Bold,
 * italic and underline come either from Bold, Italic and Underline elements or, through AddStyled,
 * from formatting set directly on a Run or Span. Text and link targets are HTML-encoded, and
 * element types with no case here add nothing.
 */
using System;
using System.Net;
using System.Text;
using System.Windows;
using System.Windows.Documents;
using System.Windows.Markup;

namespace Unique.Utilities
{
    /// <summary>
    /// Writes the XAML of a note (a FlowDocument or a Section, as HtmlToXamlConverter and the note
    /// editors make it) back as HTML: paragraphs, lists, line breaks, bold, italic, underline and
    /// links, the same tags HtmlToXamlConverter reads.
    /// </summary>
    public static class HtmlFromXamlConverter
    {
        /// <summary>
        /// The HTML of the XAML text; asFullDocument wraps it in html and body tags.
        /// </summary>
        public static string ConvertXamlToHtml(string xaml, bool asFullDocument)
        {
            var html = new StringBuilder();
            // Null or empty XAML gives empty output, or just the html and body wrapper when a full
            // document is asked for.
            if (!string.IsNullOrEmpty(xaml))
            {
                object root = XamlReader.Parse(xaml);
                if (root is FlowDocument document)
                {
                    AddBlocks(document.Blocks, html);
                }
                else if (root is Section section)
                {
                    // This is checked before Block because Section is a Block: a root Section
                    // writes its blocks bare, while AddBlock would wrap them in a div.
                    AddBlocks(section.Blocks, html);
                }
                else if (root is Block block)
                {
                    AddBlock(block, html);
                }
                else if (root is Inline inline)
                {
                    AddInline(inline, html);
                }
            }
            // A root of any other type leaves the builder empty.
            if (!asFullDocument) return html.ToString();
            return "<html><body>" + html + "</body></html>";
        }

        private static void AddBlocks(BlockCollection blocks, StringBuilder html)
        {
            foreach (Block block in blocks)
            {
                AddBlock(block, html);
            }
        }

        private static void AddBlock(Block block, StringBuilder html)
        {
            switch (block)
            {
                case Paragraph paragraph:
                    html.Append("<p>");
                    AddInlines(paragraph.Inlines, html);
                    html.Append("</p>");
                    break;
                case List list:
                    // Lettered and Roman markers count as numbered, like Decimal; Disc, Circle,
                    // Square, Box and None fall to ul.
                    string tag = IsNumbered(list.MarkerStyle) ? "ol" : "ul";
                    html.Append('<').Append(tag).Append('>');
                    foreach (ListItem item in list.ListItems)
                    {
                        html.Append("<li>");
                        AddBlocks(item.Blocks, html);
                        html.Append("</li>");
                    }
                    html.Append("</").Append(tag).Append('>');
                    break;
                case Section section:
                    html.Append("<div>");
                    AddBlocks(section.Blocks, html);
                    html.Append("</div>");
                    break;
                case Table table:
                    html.Append("<table>");
                    // Rows of every row group go out in order into one table, so header groups are
                    // not told apart and cell spans are not written.
                    foreach (TableRowGroup group in table.RowGroups)
                    {
                        foreach (TableRow row in group.Rows)
                        {
                            html.Append("<tr>");
                            foreach (TableCell cell in row.Cells)
                            {
                                html.Append("<td>");
                                AddBlocks(cell.Blocks, html);
                                html.Append("</td>");
                            }
                            html.Append("</tr>");
                        }
                    }
                    html.Append("</table>");
                    break;
                case BlockUIContainer _:
                    // A control placed in the document has no HTML form.
                    break;
            }
        }

        private static bool IsNumbered(TextMarkerStyle style)
        {
            return style == TextMarkerStyle.Decimal || style == TextMarkerStyle.LowerLatin || style == TextMarkerStyle.UpperLatin
                || style == TextMarkerStyle.LowerRoman || style == TextMarkerStyle.UpperRoman;
        }

        private static void AddInlines(InlineCollection inlines, StringBuilder html)
        {
            foreach (Inline inline in inlines)
            {
                AddInline(inline, html);
            }
        }

        private static void AddInline(Inline inline, StringBuilder html)
        {
            // Hyperlink, Bold, Italic and Underline derive from Span, so they must be matched
            // before the general Span case; inline types with no case here, such as an
            // InlineUIContainer, write nothing.
            switch (inline)
            {
                case LineBreak _:
                    html.Append("<br />");
                    return;
                case Run run:
                    AddStyled(run, () => AppendText(run.Text, html), html);
                    return;
                case Hyperlink link:
                    // A link without a NavigateUri gets an empty href, and OriginalString keeps
                    // the target as written; the link's own font settings do not go through
                    // AddStyled.
                    string href = link.NavigateUri == null ? string.Empty : link.NavigateUri.OriginalString;
                    html.Append("<a href=\"").Append(WebUtility.HtmlEncode(href)).Append("\">");
                    AddInlines(link.Inlines, html);
                    html.Append("</a>");
                    return;
                case Bold bold:
                    html.Append("<b>");
                    AddInlines(bold.Inlines, html);
                    html.Append("</b>");
                    return;
                case Italic italic:
                    html.Append("<i>");
                    AddInlines(italic.Inlines, html);
                    html.Append("</i>");
                    return;
                case Underline underline:
                    html.Append("<u>");
                    AddInlines(underline.Inlines, html);
                    html.Append("</u>");
                    return;
                case Span span:
                    AddStyled(span, () => AddInlines(span.Inlines, html), html);
                    return;
            }
        }

        /// <summary>
        /// Writes an element's content inside the tags of the bold, italic and underline it sets
        /// on itself (a Run or Span formatted by an editor rather than nested in Bold/Italic).
        /// </summary>
        private static void AddStyled(Inline inline, Action writeContent, StringBuilder html)
        {
            // ReadLocalValue sees only values set on this element, so a Run inside Bold, which
            // inherits the weight, gets no second <b>. Bold's OpenType weight is 700: SemiBold
            // (600) writes nothing, while ExtraBold (800) writes <b>.
            bool bold = inline.ReadLocalValue(TextElement.FontWeightProperty) != DependencyProperty.UnsetValue && inline.FontWeight.ToOpenTypeWeight() >= FontWeights.Bold.ToOpenTypeWeight();
            // Only Italic counts; Oblique writes no <i>.
            bool italic = inline.ReadLocalValue(TextElement.FontStyleProperty) != DependencyProperty.UnsetValue && inline.FontStyle == FontStyles.Italic;
            // Any decoration at all, a strikethrough too, is written as underline.
            bool underline = inline.TextDecorations != null && inline.TextDecorations.Count > 0;
            if (bold) html.Append("<b>");
            if (italic) html.Append("<i>");
            if (underline) html.Append("<u>");
            writeContent();
            // Closing in reverse order keeps the tags nested, for example <b><i>text</i></b>.
            if (underline) html.Append("</u>");
            if (italic) html.Append("</i>");
            if (bold) html.Append("</b>");
        }

        private static void AppendText(string text, StringBuilder html)
        {
            if (string.IsNullOrEmpty(text)) return;
            // Encoding comes first so the <br /> tags added after it stay markup, and CRLF is
            // replaced before a bare LF so one line end gives one break; for example "a<b\r\nc"
            // becomes "a&lt;b<br />c".
            html.Append(WebUtility.HtmlEncode(text).Replace("\r\n", "<br />").Replace("\n", "<br />"));
        }
    }
}
