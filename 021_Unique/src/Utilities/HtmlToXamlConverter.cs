/*
 * Builds a WPF FlowDocument from note HTML by parsing it with HtmlAgilityPack and walking the
 * body's child nodes. AddBlocks turns block tags into Paragraph blocks and list tags into List
 * blocks, and it gathers loose text into paragraphs. AddInline maps text nodes and inline tags to
 * Runs and Spans, and AddInlines recurses through their children. ConvertHtmlToXaml saves the
 * result either as the whole document or as a Section.
 */
using System;
using System.Windows;
using System.Windows.Documents;
using HtmlAgilityPack;

namespace Unique.Utilities
{
    /// <summary>
    /// Shows the HTML that notes are stored in as a FlowDocument: paragraphs, headings, lists,
    /// line breaks, bold, italic, underline and links; other tags keep only their text.
    /// </summary>
    public static class HtmlToXamlConverter
    {
        public static FlowDocument ConvertHtmlToFlowDocument(string html)
        {
            var document = new FlowDocument();
            if (string.IsNullOrEmpty(html)) return document;

            var htmlDocument = new HtmlDocument();
            htmlDocument.LoadHtml(html);
            // A fragment with no body tag is walked from the document node, so plain text or bare
            // paragraphs still convert.
            HtmlNode body = htmlDocument.DocumentNode.SelectSingleNode("//body") ?? htmlDocument.DocumentNode;
            AddBlocks(body, document.Blocks);
            return document;
        }

        /// <summary>
        /// The note HTML as XAML text: a FlowDocument (asFlowDocument) or a Section holding the
        /// same blocks (to be pasted into another document).
        /// </summary>
        public static string ConvertHtmlToXaml(string html, bool asFlowDocument)
        {
            FlowDocument document = ConvertHtmlToFlowDocument(html);
            if (asFlowDocument) return System.Windows.Markup.XamlWriter.Save(document);

            var section = new Section();
            // A WPF block can have only one parent, so each block is removed from the document
            // before it is added to the section.
            while (document.Blocks.FirstBlock != null)
            {
                Block block = document.Blocks.FirstBlock;
                document.Blocks.Remove(block);
                section.Blocks.Add(block);
            }
            return System.Windows.Markup.XamlWriter.Save(section);
        }

        private static void AddBlocks(HtmlNode parent, BlockCollection blocks)
        {
            // Text and inline tags between block tags are gathered into one paragraph.
            Paragraph loose = null;
            foreach (HtmlNode node in parent.ChildNodes)
            {
                switch (node.Name)
                {
                    case "p":
                    case "div":
                    case "pre":
                    case "h1":
                    case "h2":
                    case "h3":
                    case "h4":
                    case "h5":
                    case "h6":
                        // Resetting the loose paragraph makes any text after a block tag start a
                        // new paragraph below it.
                        loose = null;
                        var paragraph = new Paragraph();
                        // Only heading names reach this test. The size drops 2 points per level:
                        // h1 gives 24, h3 gives 20, h6 gives 14.
                        if (node.Name.Length == 2 && node.Name[0] == 'h')
                        {
                            paragraph.FontWeight = FontWeights.Bold;
                            paragraph.FontSize = 24 - 2 * (node.Name[1] - '1');
                        }
                        AddInlines(node, paragraph.Inlines);
                        blocks.Add(paragraph);
                        break;
                    case "ul":
                    case "ol":
                        loose = null;
                        var list = new List { MarkerStyle = node.Name == "ol" ? TextMarkerStyle.Decimal : TextMarkerStyle.Disc };
                        // Only li children become items; any other child of the list tag is
                        // dropped.
                        foreach (HtmlNode item in node.Elements("li"))
                        {
                            var listItem = new ListItem();
                            // List items are walked as blocks, so a nested list or paragraph
                            // inside an li keeps its structure.
                            AddBlocks(item, listItem.Blocks);
                            list.ListItems.Add(listItem);
                        }
                        blocks.Add(list);
                        break;
                    default:
                        if (loose == null)
                        {
                            // Whitespace-only text between block tags does not open a paragraph.
                            // Once a paragraph is open, whitespace is kept as a Run.
                            if (node.NodeType == HtmlNodeType.Text && string.IsNullOrWhiteSpace(node.InnerText)) break;
                            loose = new Paragraph();
                            blocks.Add(loose);
                        }
                        AddInline(node, loose.Inlines);
                        break;
                }
            }
        }

        private static void AddInlines(HtmlNode parent, InlineCollection inlines)
        {
            foreach (HtmlNode node in parent.ChildNodes)
            {
                AddInline(node, inlines);
            }
        }

        private static void AddInline(HtmlNode node, InlineCollection inlines)
        {
            if (node.NodeType == HtmlNodeType.Text)
            {
                // Entities are decoded, so "&amp;" is shown as "&".
                string text = HtmlEntity.DeEntitize(((HtmlTextNode)node).Text);
                if (text.Length > 0) inlines.Add(new Run(text));
                return;
            }
            // Comment nodes and any other non-element nodes add nothing.
            if (node.NodeType != HtmlNodeType.Element) return;

            Span span;
            switch (node.Name)
            {
                case "br":
                    inlines.Add(new LineBreak());
                    return;
                case "b":
                case "strong":
                    span = new Bold();
                    break;
                case "i":
                case "em":
                    span = new Italic();
                    break;
                case "u":
                    span = new Underline();
                    break;
                case "a":
                    var link = new Hyperlink();
                    // A missing or relative href leaves NavigateUri unset, so the link shows only
                    // its text.
                    if (Uri.TryCreate(node.GetAttributeValue("href", string.Empty), UriKind.Absolute, out Uri target))
                    {
                        link.NavigateUri = target;
                    }
                    span = link;
                    break;
                default:
                    // Unknown tags become a plain Span, which keeps their children's text and
                    // inner formatting.
                    span = new Span();
                    break;
            }
            AddInlines(node, span.Inlines);
            inlines.Add(span);
        }
    }
}
