// Part of the stand-in for Infragistics.Documents.Report (Infragistics' report writer): lays the
// report's elements out on pages, then draws the pages into a PDF (PDFsharp) or onto a printer
// page (System.Drawing).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Infragistics.Documents.Graphics;
using Infragistics.Documents.Report.Section;
using Infragistics.Documents.Report.Text;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace Infragistics.Documents.Report
{
    /// <summary>Finds TrueType font files for PDFsharp: the family's own file when present, else a sans-serif fallback.</summary>
    internal class FileFontResolver : IFontResolver
    {
        private static readonly object sync = new object();
        private static Dictionary<string, string> files;

        private static Dictionary<string, string> Files
        {
            get
            {
                lock (sync)
                {
                    if (files != null) return files;
                    files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                    string[] dirs =
                    {
                        Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
                        "/usr/share/fonts", "/usr/local/share/fonts",
                        Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts"),
                        "/Library/Fonts", "/System/Library/Fonts"
                    };
                    foreach (string dir in dirs.Where(d => !string.IsNullOrEmpty(d) && Directory.Exists(d)))
                    {
                        try
                        {
                            foreach (string file in Directory.GetFiles(dir, "*.ttf", SearchOption.AllDirectories))
                            {
                                string name = Path.GetFileNameWithoutExtension(file);
                                if (!files.ContainsKey(name)) files[name] = file;
                            }
                        }
                        catch (IOException) { }
                        catch (UnauthorizedAccessException) { }
                    }
                    return files;
                }
            }
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            string compact = (familyName ?? string.Empty).Replace(" ", string.Empty);
            string suffix = isBold && isItalic ? "bi" : isBold ? "bd" : isItalic ? "i" : string.Empty;
            string[] own = { compact + suffix, compact + (isBold && isItalic ? "-BoldItalic" : isBold ? "-Bold" : isItalic ? "-Italic" : "-Regular"), compact };
            foreach (string candidate in own)
                if (Files.ContainsKey(candidate)) return new FontResolverInfo(candidate);
            string[] fallbacks = isBold && isItalic ? new[] { "DejaVuSans-BoldOblique", "LiberationSans-BoldItalic", "arialbi" }
                : isBold ? new[] { "DejaVuSans-Bold", "LiberationSans-Bold", "arialbd" }
                : isItalic ? new[] { "DejaVuSans-Oblique", "LiberationSans-Italic", "ariali" }
                : new[] { "DejaVuSans", "LiberationSans-Regular", "arial" };
            foreach (string candidate in fallbacks)
                if (Files.ContainsKey(candidate)) return new FontResolverInfo(candidate);
            string any = Files.Keys.FirstOrDefault();
            if (any == null) throw new InvalidOperationException("No TrueType font was found to lay the report out.");
            return new FontResolverInfo(any);
        }

        public byte[] GetFont(string faceName)
        {
            return File.ReadAllBytes(Files[faceName]);
        }

        internal static void Install()
        {
            lock (sync)
            {
                if (GlobalFontSettings.FontResolver == null) GlobalFontSettings.FontResolver = new FileFontResolver();
            }
        }
    }

    /// <summary>A surface pages are drawn on (points, origin top-left).</summary>
    internal interface IPageCanvas
    {
        void DrawText(string text, Font font, Color color, float x, float y);
        void DrawLine(Pen pen, float x1, float y1, float x2, float y2);
        void DrawRectangle(Pen pen, float x, float y, float width, float height);
        void FillRectangle(Color color, float x, float y, float width, float height);
        void DrawImage(Image image, float x, float y, float width, float height);
    }

    /// <summary>Draws on a PDF page.</summary>
    internal class PdfPageCanvas : IPageCanvas
    {
        private readonly XGraphics g;
        public PdfPageCanvas(XGraphics g) { this.g = g; }
        public void DrawText(string text, Font font, Color color, float x, float y) { g.DrawString(text ?? string.Empty, ReportLayout.ToXFont(font), new XSolidBrush(ToColor(color)), x, y, XStringFormats.TopLeft); }
        public void DrawLine(Pen pen, float x1, float y1, float x2, float y2) { g.DrawLine(new XPen(ToColor(pen.Color), pen.Width), x1, y1, x2, y2); }
        public void DrawRectangle(Pen pen, float x, float y, float width, float height) { g.DrawRectangle(new XPen(ToColor(pen.Color), pen.Width), x, y, width, height); }
        public void FillRectangle(Color color, float x, float y, float width, float height) { g.DrawRectangle(new XSolidBrush(ToColor(color)), x, y, width, height); }
        public void DrawImage(Image image, float x, float y, float width, float height)
        {
            using (MemoryStream ms = new MemoryStream(image.Data))
            using (XImage xi = XImage.FromStream(ms))
                g.DrawImage(xi, x, y, width, height);
        }
        private static XColor ToColor(Color color) { return color == null ? XColors.Black : XColor.FromArgb(color.A, color.R, color.G, color.B); }
    }

    /// <summary>Draws on a System.Drawing surface (a printer page), in points.</summary>
    internal class GdiPageCanvas : IPageCanvas
    {
        private readonly System.Drawing.Graphics g;
        public GdiPageCanvas(System.Drawing.Graphics g) { this.g = g; g.PageUnit = System.Drawing.GraphicsUnit.Point; }
        private static System.Drawing.Color ToColor(Color color) { return color == null ? System.Drawing.Color.Black : color.ToColor(); }
        public void DrawText(string text, Font font, Color color, float x, float y)
        {
            System.Drawing.FontStyle style = (font.Bold ? System.Drawing.FontStyle.Bold : 0) | (font.Italic ? System.Drawing.FontStyle.Italic : 0) | (font.Underline ? System.Drawing.FontStyle.Underline : 0) | (font.Strikeout ? System.Drawing.FontStyle.Strikeout : 0);
            using (System.Drawing.Font f = new System.Drawing.Font(font.Name ?? "Arial", font.Size > 0 ? font.Size : 10, style, System.Drawing.GraphicsUnit.Point))
            using (System.Drawing.SolidBrush b = new System.Drawing.SolidBrush(ToColor(color)))
                g.DrawString(text ?? string.Empty, f, b, x, y, System.Drawing.StringFormat.GenericTypographic);
        }
        public void DrawLine(Pen pen, float x1, float y1, float x2, float y2) { using (System.Drawing.Pen p = new System.Drawing.Pen(ToColor(pen.Color), pen.Width)) g.DrawLine(p, x1, y1, x2, y2); }
        public void DrawRectangle(Pen pen, float x, float y, float width, float height) { using (System.Drawing.Pen p = new System.Drawing.Pen(ToColor(pen.Color), pen.Width)) g.DrawRectangle(p, x, y, width, height); }
        public void FillRectangle(Color color, float x, float y, float width, float height) { using (System.Drawing.SolidBrush b = new System.Drawing.SolidBrush(ToColor(color))) g.FillRectangle(b, x, y, width, height); }
        public void DrawImage(Image image, float x, float y, float width, float height)
        {
            using (MemoryStream ms = new MemoryStream(image.Data))
            using (System.Drawing.Image i = System.Drawing.Image.FromStream(ms))
                g.DrawImage(i, x, y, width, height);
        }
    }

    /// <summary>A piece of laid-out content that goes on one page: its height and how to draw it.</summary>
    internal class Block
    {
        public float Height;
        public Action<IPageCanvas, float, float> Draw;
        // Set on the markers that open and close a band whose header repeats on each page.
        public List<Block> RepeatHeader;
        public bool EndRepeat;
    }

    /// <summary>One laid-out page: its size and the drawing of everything on it.</summary>
    internal class LaidOutPage : Projection.IProjectionPage
    {
        public float Width { get; set; }
        public float Height { get; set; }
        internal readonly List<Action<IPageCanvas>> Drawing = new List<Action<IPageCanvas>>();
        /// <summary>The page's number in its section (from the section's numbering start).</summary>
        public int Number { get; set; }
        public void Draw(IPageCanvas canvas)
        {
            ReportLayout.DrawingPageNumber = Number;
            foreach (Action<IPageCanvas> d in Drawing) d(canvas);
        }
    }

    /// <summary>Lays a report out on pages: each section's content flows down its pages.</summary>
    internal class ReportLayout
    {
        private static readonly Style DefaultStyle = new Style(new Font("Arial", 10), Graphics.Brushes.Black);
        /// <summary>The number of the page being drawn, which page-number text shows.</summary>
        [ThreadStatic] internal static int DrawingPageNumber;
        private static XGraphics measure;

        public static List<LaidOutPage> Paginate(Report report)
        {
            FileFontResolver.Install();
            if (measure == null) measure = XGraphics.CreateMeasureContext(new XSize(2000, 2000), XGraphicsUnit.Point, XPageDirection.Downwards);
            ReportLayout layout = new ReportLayout();
            List<LaidOutPage> pages = new List<LaidOutPage>();
            foreach (ReportSection section in report.Sections.Cast<ReportSection>()) pages.AddRange(layout.LayoutSection(section));
            return pages;
        }

        /// <summary>Writes the laid-out pages as a PDF.</summary>
        public static void WritePdf(Report report, Stream stream)
        {
            List<LaidOutPage> pages = Paginate(report);
            PdfDocument document = new PdfDocument();
            document.Info.Title = report.Info.Title ?? string.Empty;
            document.Info.Author = report.Info.Author ?? string.Empty;
            foreach (LaidOutPage page in pages)
            {
                PdfPage pdfPage = document.AddPage();
                pdfPage.Width = XUnit.FromPoint(page.Width);
                pdfPage.Height = XUnit.FromPoint(page.Height);
                using (XGraphics g = XGraphics.FromPdfPage(pdfPage)) page.Draw(new PdfPageCanvas(g));
            }
            if (document.PageCount == 0) document.AddPage();
            document.Save(stream, false);
        }

        private List<LaidOutPage> LayoutSection(ReportSection section)
        {
            Margins m = section.PageMargins ?? new Margins();
            float pageWidth = section.PageSize.Width, pageHeight = section.PageSize.Height;
            float contentWidth = pageWidth - m.Left - m.Right;
            float headerHeight = section.Headers.Count == 0 ? 0 : section.Headers.Max(h => h.Height);
            float footerHeight = section.Footers.Count == 0 ? 0 : section.Footers.Max(h => h.Height);

            List<Block> blocks = new List<Block>();
            foreach (object child in section.Children) blocks.AddRange(Layout(child, contentWidth));

            List<LaidOutPage> pages = new List<LaidOutPage>();
            List<List<Block>> repeatStack = new List<List<Block>>();
            LaidOutPage current = null;
            float y = 0, bottom = 0;

            Action newPage = () =>
            {
                current = new LaidOutPage { Width = pageWidth, Height = pageHeight };
                pages.Add(current);
                current.Number = pages.Count - 1 + (section.PeekPageNumbering?.Start ?? 1);
                int number = pages.Count;
                foreach (DecorationElement decoration in section.Decorations.Where(d => d.Rear && d.Covers(number)))
                    AddSite(current, decoration, m.Left, m.Top, contentWidth);
                foreach (SectionHeaderElement header in section.Headers)
                    if (number == 1 || header.Repeat) AddSite(current, header, m.Left, m.Top, contentWidth);
                foreach (SectionHeaderElement footer in section.Footers)
                    if (number == 1 || footer.Repeat) AddSite(current, footer, m.Left, pageHeight - m.Bottom - footer.Height, contentWidth);
                y = m.Top + headerHeight;
                bottom = pageHeight - m.Bottom - footerHeight;
                foreach (List<Block> header in repeatStack)
                    foreach (Block b in header) { Place(current, b, m.Left, y); y += b.Height; }
            };

            newPage();
            bool pageHasContent = false;
            foreach (Block block in blocks)
            {
                if (block.RepeatHeader != null) { repeatStack.Add(block.RepeatHeader); continue; }
                if (block.EndRepeat) { if (repeatStack.Count > 0) repeatStack.RemoveAt(repeatStack.Count - 1); continue; }
                if (y + block.Height > bottom && pageHasContent)
                {
                    newPage();
                    pageHasContent = false;
                }
                Place(current, block, m.Left, y);
                y += block.Height;
                pageHasContent = true;
            }

            int total = pages.Count;
            PageNumbering numbering = section.PeekPageNumbering;
            for (int i = 0; i < pages.Count; i++)
            {
                int number = i + 1;
                foreach (DecorationElement decoration in section.Decorations.Where(d => !d.Rear && d.Covers(number)))
                    AddSite(pages[i], decoration, m.Left, m.Top, contentWidth);
                if (numbering != null && !(numbering.SkipFirst && i == 0))
                {
                    string text = (numbering.Template ?? "[Page #]").Replace("[Page #]", (i + numbering.Start).ToString()).Replace("[TotalPages]", total.ToString());
                    Style style = numbering.Style ?? DefaultStyle;
                    XFont font = ToXFont(style.Font);
                    XSize size = measure.MeasureString(text, font);
                    float tx = numbering.Alignment.Horizontal == Alignment.Right ? pageWidth - m.Right - (float)size.Width
                        : numbering.Alignment.Horizontal == Alignment.Center ? (pageWidth - (float)size.Width) / 2 : m.Left;
                    float ty = numbering.Alignment.Vertical == Alignment.Top ? m.Top : pageHeight - m.Bottom - (float)size.Height;
                    Color color = style.Brush?.MainColor;
                    pages[i].Drawing.Add(c => c.DrawText(text, style.Font, color, tx + numbering.OffsetX, ty + numbering.OffsetY));
                }
            }
            return pages;
        }

        private static void Place(LaidOutPage page, Block block, float x, float y)
        {
            if (block.Draw != null) page.Drawing.Add(c => block.Draw(c, x, y));
        }

        private void AddSite(LaidOutPage page, SiteElement site, float left, float top, float width)
        {
            foreach (object child in site.Children)
            {
                if (child is TextElement text)
                {
                    float y = top + text.Y;
                    foreach (Block b in LayoutText(text, width - text.X)) { Place(page, b, left + text.X, y); y += b.Height; }
                }
                else if (child is CanvasElement canvas)
                {
                    float cx = left + canvas.X, cy = top + canvas.Y;
                    page.Drawing.Add(c => Replay(c, canvas, cx, cy));
                }
            }
        }

        /// <summary>Lays an element out at a width as blocks that may be split between pages.</summary>
        private List<Block> Layout(object element, float width)
        {
            List<Block> result = new List<Block>();
            ReportElement box = element as ReportElement;
            Margins margins = box?.Margins ?? new Margins();
            float inner = Math.Max(1, width - margins.Left - margins.Right);
            if (margins.Top > 0) result.Add(new Block { Height = margins.Top });

            List<Block> content;
            if (element is TextElement text) content = LayoutText(text, inner);
            else if (element is GapElement gap) content = new List<Block> { new Block { Height = HeightOf(gap.Height, 10) } };
            else if (element is RuleElement rule) content = new List<Block> { RuleBlock(rule, inner) };
            else if (element is CanvasElement canvas) content = new List<Block> { CanvasBlock(canvas) };
            else if (element is SiteElement site) content = new List<Block> { SiteBlock(site, inner) };
            else if (element is TableElement table) content = LayoutTable(table, inner);
            else if (element is GridElement grid) content = LayoutGrid(grid, inner);
            else if (element is BandElement band) content = LayoutBand(band, inner);
            else if (element is ContainerElement container) { content = new List<Block>(); foreach (object c in container.Children) content.AddRange(Layout(c, inner)); }
            else content = new List<Block>();

            result.AddRange(Shift(content, margins.Left));
            if (margins.Bottom > 0) result.Add(new Block { Height = margins.Bottom });
            return result;
        }

        private List<Block> LayoutBand(BandElement band, float width)
        {
            List<Block> result = new List<Block>();
            Paddings p = band.Paddings ?? new Paddings();
            float inner = Math.Max(1, width - p.Left - p.Right);
            List<Block> header = new List<Block>();
            if (band.PeekHeader != null) foreach (object c in band.PeekHeader.Children) header.AddRange(Layout(c, inner));
            if (p.Top > 0) result.Add(new Block { Height = p.Top });
            bool repeat = band.PeekHeader != null && band.PeekHeader.Repeat && header.Count > 0;
            List<Block> repeated = repeat ? header.Select(b => new Block { Height = b.Height, Draw = b.Draw }).ToList() : null;
            result.AddRange(header);
            if (repeat) result.Add(new Block { RepeatHeader = repeated });
            foreach (object c in band.Children) result.AddRange(Layout(c, inner));
            if (repeat) result.Add(new Block { EndRepeat = true });
            // The band footer is laid out once, after the band's content, whatever its Repeat
            // says, unlike a repeating band footer in Infragistics, which is shown on each page
            // the band spans.
            if (band.PeekFooter != null) foreach (object c in band.PeekFooter.Children) result.AddRange(Layout(c, inner));
            if (p.Bottom > 0) result.Add(new Block { Height = p.Bottom });
            return Shift(result, p.Left);
        }

        /// <summary>Moves blocks (and the band headers they repeat) right by dx.</summary>
        private static List<Block> Shift(List<Block> blocks, float dx)
        {
            if (dx == 0) return blocks;
            foreach (Block b in blocks)
            {
                if (b.Draw != null)
                {
                    Action<IPageCanvas, float, float> draw = b.Draw;
                    b.Draw = (g, x, y) => draw(g, x + dx, y);
                }
                if (b.RepeatHeader != null) Shift(b.RepeatHeader, dx);
            }
            return blocks;
        }

        private static float HeightOf(Height height, float otherwise)
        {
            return height is FixedHeight f ? f.Value : otherwise;
        }

        private Block RuleBlock(RuleElement rule, float width)
        {
            Pen pen = rule.Pen ?? Graphics.Pens.Black;
            return new Block { Height = Math.Max(1, pen.Width) + 2, Draw = (g, x, y) => g.DrawLine(pen, x, y + 1, x + width, y + 1) };
        }

        /// <summary>A site in the flow: its texts and canvases at their positions; as high as the lowest of them reaches.</summary>
        private Block SiteBlock(SiteElement site, float width)
        {
            List<Tuple<float, float, Block>> placed = new List<Tuple<float, float, Block>>();
            float height = 0;
            foreach (object child in site.Children)
            {
                if (child is TextElement text)
                {
                    float y = text.Y;
                    foreach (Block b in LayoutText(text, Math.Max(1, width - text.X))) { placed.Add(Tuple.Create(text.X, y, b)); y += b.Height; }
                    height = Math.Max(height, y);
                }
                else if (child is CanvasElement canvas)
                {
                    Block b = CanvasBlock(canvas);
                    placed.Add(Tuple.Create(canvas.X, canvas.Y, b));
                    height = Math.Max(height, canvas.Y + b.Height);
                }
            }
            if (site.Height != null) height = HeightOf(site.Height, height);
            return new Block { Height = height, Draw = (g, x, y) => { foreach (var p in placed) p.Item3.Draw?.Invoke(g, x + p.Item1, y + p.Item2); } };
        }

        private Block CanvasBlock(CanvasElement canvas)
        {
            float height = HeightOf(canvas.Height, 20);
            return new Block { Height = height, Draw = (g, x, y) => Replay(g, canvas, x, y) };
        }

        private static void Replay(IPageCanvas g, CanvasElement canvas, float x, float y)
        {
            CanvasGraphics target = new CanvasGraphics(g, x, y);
            foreach (Action<IGraphics> op in canvas.Operations) op(target);
        }

        private class Segment
        {
            public string Text;
            public Font Font;
            public Color Color;
            public float Width;
            public float Height;
            public bool PageNumber;
        }

        /// <summary>Breaks the text into lines at the width; each line is a block.</summary>
        private List<Block> LayoutText(TextElement text, float width)
        {
            Paddings p = text.Paddings ?? new Paddings();
            float inner = Math.Max(1, width - p.Left - p.Right);
            Style baseStyle = text.Style ?? DefaultStyle;
            List<List<Segment>> lines = WrapRuns(text.Runs, baseStyle, inner);
            List<Block> blocks = new List<Block>();
            Alignment h = text.Alignment?.Horizontal ?? Alignment.Left;
            for (int i = 0; i < lines.Count; i++)
            {
                List<Segment> line = lines[i];
                float lineHeight = line.Count == 0 ? (float)ToXFont(baseStyle.Font).GetHeight() : line.Max(s => s.Height);
                float lineWidth = line.Sum(s => s.Width);
                float top = i == 0 ? p.Top : 0, bottomPad = i == lines.Count - 1 ? p.Bottom : 0;
                blocks.Add(new Block
                {
                    Height = lineHeight + top + bottomPad + text.LineSpacing,
                    Draw = (g, x, y) =>
                    {
                        float sx = x + p.Left + (h == Alignment.Right ? inner - lineWidth : h == Alignment.Center ? (inner - lineWidth) / 2 : 0);
                        foreach (Segment s in line) { g.DrawText(s.PageNumber ? DrawingPageNumber.ToString() : s.Text, s.Font, s.Color, sx, y + top); sx += s.Width; }
                    }
                });
            }
            if (text.Background != null || text.Borders != null)
            {
                float total = blocks.Sum(b => b.Height);
                List<Block> lineBlocks = blocks;
                return new List<Block>
                {
                    new Block
                    {
                        Height = total,
                        Draw = (g, x, y) =>
                        {
                            DrawBox(g, x, y, width, total, text.Background, null);
                            float yy = y;
                            foreach (Block b in lineBlocks) { b.Draw(g, x, yy); yy += b.Height; }
                            DrawBox(g, x, y, width, total, null, text.Borders);
                        }
                    }
                };
            }
            return blocks;
        }

        private List<List<Segment>> WrapRuns(List<TextRun> runs, Style baseStyle, float width)
        {
            List<List<Segment>> lines = new List<List<Segment>> { new List<Segment>() };
            float x = 0;
            foreach (TextRun run in runs)
            {
                Style style = run.Style ?? baseStyle;
                Font font = style.Font ?? DefaultStyle.Font;
                XFont xfont = ToXFont(font);
                Color color = style.Brush?.MainColor;
                float height = (float)xfont.GetHeight();
                if (run.PageNumber)
                {
                    // Room for a number of up to four digits; the number itself is known when the page is drawn.
                    float nw = (float)measure.MeasureString("0000", xfont).Width;
                    if (x + nw > width && x > 0) { lines.Add(new List<Segment>()); x = 0; }
                    lines[lines.Count - 1].Add(new Segment { Text = string.Empty, PageNumber = true, Font = font, Color = color, Width = nw, Height = height });
                    x += nw;
                    continue;
                }
                string[] paragraphs = run.Text.Replace("\r\n", "\n").Replace('\r', '\n').Split('\n');
                for (int pi = 0; pi < paragraphs.Length; pi++)
                {
                    if (pi > 0)
                    {
                        if (lines[lines.Count - 1].Count == 0) lines[lines.Count - 1].Add(new Segment { Text = string.Empty, Font = font, Color = color, Height = height });
                        lines.Add(new List<Segment>());
                        x = 0;
                    }
                    foreach (string word in SplitWords(paragraphs[pi]))
                    {
                        float w = (float)measure.MeasureString(word, xfont).Width;
                        if (x + w > width && x > 0)
                        {
                            lines.Add(new List<Segment>());
                            x = 0;
                        }
                        lines[lines.Count - 1].Add(new Segment { Text = word, Font = font, Color = color, Width = w, Height = height });
                        x += w;
                    }
                }
            }
            if (lines.Count > 1 && lines[lines.Count - 1].Count == 0) lines.RemoveAt(lines.Count - 1);
            return lines;
        }

        private static IEnumerable<string> SplitWords(string text)
        {
            int start = 0;
            for (int i = 0; i < text.Length; i++)
                if (text[i] == ' ') { yield return text.Substring(start, i - start + 1); start = i + 1; }
            if (start < text.Length) yield return text.Substring(start);
        }

        /// <summary>Widths of cells/columns: fixed ones as given, relative ones share what is left.</summary>
        private static float[] Widths(IList<Width> widths, float total)
        {
            float fixedSum = widths.Sum(w => w is FixedWidth f ? f.Value : 0);
            float relSum = widths.Sum(w => w is FixedWidth ? 0 : w is RelativeWidth r ? r.Value : 1);
            float left = Math.Max(0, total - fixedSum);
            return widths.Select(w => w is FixedWidth f ? f.Value
                : w is RelativeWidth r ? Math.Max(r.Minimum, Math.Min(r.Maximum, relSum <= 0 ? 0 : left * r.Value / relSum))
                : (relSum <= 0 ? 0 : left / relSum)).ToArray();
        }

        private List<Block> LayoutTable(TableElement table, float width)
        {
            List<Block> blocks = new List<Block>();
            bool keepWithPrevious = false;
            foreach (TableRowElement row in table.Rows)
            {
                float[] widths = Widths(row.Cells.Select(c => c.Width).ToList(), width);
                Block block = RowBlock(row.Cells.Cast<ContainerElement>().ToList(), widths, row.Height, row.Background, row.Borders);
                // A row kept with the next one is laid out as one block with it, so no page break falls between them.
                if (keepWithPrevious && blocks.Count > 0)
                {
                    Block first = blocks[blocks.Count - 1];
                    blocks[blocks.Count - 1] = new Block
                    {
                        Height = first.Height + block.Height,
                        Draw = (g, x, y) => { first.Draw?.Invoke(g, x, y); block.Draw?.Invoke(g, x, y + first.Height); }
                    };
                }
                else blocks.Add(block);
                keepWithPrevious = row.KeepWithNext;
            }
            return blocks;
        }

        private List<Block> LayoutGrid(GridElement grid, float width)
        {
            List<Block> blocks = new List<Block>();
            int columnCount = Math.Max(grid.Columns.Count, grid.Rows.Count == 0 ? 0 : grid.Rows.Max(r => r.Cells.Sum(c => Math.Max(1, c.ColSpan))));
            List<Width> columnWidths = Enumerable.Range(0, columnCount).Select(i => i < grid.Columns.Count ? grid.Columns[i].Width : (Width)new RelativeWidth(1)).ToList();
            float[] columns = Widths(columnWidths, width);
            foreach (GridRowElement row in grid.Rows)
            {
                List<float> cellWidths = new List<float>();
                int col = 0;
                foreach (GridCellElement cell in row.Cells)
                {
                    int span = Math.Max(1, cell.ColSpan);
                    cellWidths.Add(columns.Skip(col).Take(span).Sum());
                    col += span;
                }
                blocks.Add(RowBlock(row.Cells.Cast<ContainerElement>().ToList(), cellWidths.ToArray(), row.Height, row.Background, row.Borders));
            }
            return blocks;
        }

        /// <summary>A row of cells: as high as its highest cell; each cell draws its background, content and borders.</summary>
        private Block RowBlock(List<ContainerElement> cells, float[] widths, Height rowHeight, Background rowBackground, Borders rowBorders)
        {
            List<List<Block>> contents = new List<List<Block>>();
            float height = HeightOf(rowHeight, 0);
            for (int i = 0; i < cells.Count; i++)
            {
                ContainerElement cell = cells[i];
                Paddings p = cell.Paddings ?? new Paddings();
                float inner = Math.Max(1, widths[i] - p.Left - p.Right - 2);
                List<Block> content = new List<Block>();
                foreach (object child in cell.Children) content.AddRange(Layout(child, inner));
                contents.Add(content);
                height = Math.Max(height, content.Sum(b => b.Height) + p.Top + p.Bottom + 2);
            }
            float rowTotal = height;
            return new Block
            {
                Height = rowTotal,
                Draw = (g, x, y) =>
                {
                    DrawBox(g, x, y, widths.Sum(), rowTotal, rowBackground, null);
                    float cx = x;
                    for (int i = 0; i < cells.Count; i++)
                    {
                        ContainerElement cell = cells[i];
                        Paddings p = cell.Paddings ?? new Paddings();
                        DrawBox(g, cx, y, widths[i], rowTotal, cell.Background, null);
                        float cy = y + p.Top + 1;
                        foreach (Block b in contents[i]) { b.Draw?.Invoke(g, cx + p.Left + 1, cy); cy += b.Height; }
                        DrawBox(g, cx, y, widths[i], rowTotal, null, cell.Borders);
                        cx += widths[i];
                    }
                    DrawBox(g, x, y, widths.Sum(), rowTotal, null, rowBorders);
                }
            };
        }

        private static void DrawBox(IPageCanvas g, float x, float y, float w, float h, Background background, Borders borders)
        {
            if (background?.Brush != null) g.FillRectangle(background.Brush.MainColor, x, y, w, h);
            if (borders == null) return;
            if (Visible(borders.Left)) g.DrawLine(borders.Left, x, y, x, y + h);
            if (Visible(borders.Right)) g.DrawLine(borders.Right, x + w, y, x + w, y + h);
            if (Visible(borders.Top)) g.DrawLine(borders.Top, x, y, x + w, y);
            if (Visible(borders.Bottom)) g.DrawLine(borders.Bottom, x, y + h, x + w, y + h);
        }

        private static bool Visible(Pen pen) { return pen != null && pen.Width > 0 && (pen.Color == null || pen.Color.A > 0); }

        internal static XFont ToXFont(Font font)
        {
            XFontStyleEx style = (font.Bold ? XFontStyleEx.Bold : 0) | (font.Italic ? XFontStyleEx.Italic : 0) | (font.Underline ? XFontStyleEx.Underline : 0) | (font.Strikeout ? XFontStyleEx.Strikeout : 0);
            return new XFont(font.Name ?? "Arial", font.Size > 0 ? font.Size : 10, style);
        }
    }

    /// <summary>Replays canvas operations on a page at an offset.</summary>
    internal class CanvasGraphics : IGraphics
    {
        private readonly IPageCanvas g;
        private readonly float dx, dy;
        public CanvasGraphics(IPageCanvas g, float dx, float dy) { this.g = g; this.dx = dx; this.dy = dy; }
        public Pen Pen { get; set; }
        public Brush Brush { get; set; }
        public Font Font { get; set; }
        public void DrawLine(float x1, float y1, float x2, float y2) { g.DrawLine(Pen ?? Graphics.Pens.Black, dx + x1, dy + y1, dx + x2, dy + y2); }
        public void DrawRectangle(float x, float y, float width, float height) { g.DrawRectangle(Pen ?? Graphics.Pens.Black, dx + x, dy + y, width, height); }
        public void FillRectangle(float x, float y, float width, float height) { g.FillRectangle((Brush ?? Graphics.Brushes.Black).MainColor, dx + x, dy + y, width, height); }
        public void DrawString(float x, float y, string text) { g.DrawText(text, Font ?? new Font("Arial", 10), (Brush ?? Graphics.Brushes.Black).MainColor, dx + x, dy + y); }
        public void DrawString(string text) { DrawString(0, 0, text); }
        public void DrawImage(Image image, float x, float y) { DrawImage(image, x, y, image.Width * 0.75f, image.Height * 0.75f); }
        public void DrawImage(Image image, float x, float y, float width, float height) { g.DrawImage(image, dx + x, dy + y, width, height); }
        public void DrawImage(Image image, float x, float y, float width, float height, Color color) { DrawImage(image, x, y, width, height); }
    }
}

namespace Infragistics.Documents.Report.Projection
{
    /// <summary>A laid-out page of a report.</summary>
    public interface IProjectionPage
    {
        float Width { get; }
        float Height { get; }
    }

    /// <summary>The laid-out pages of a report.</summary>
    public interface IProjectionPageCollection : IEnumerable<IProjectionPage>
    {
        int Count { get; }
        IProjectionPage this[int index] { get; }
    }

    internal class ProjectionPageCollection : IProjectionPageCollection
    {
        private readonly List<LaidOutPage> pages;
        internal ProjectionPageCollection(List<LaidOutPage> pages) { this.pages = pages; }
        internal List<LaidOutPage> Pages { get { return pages; } }
        public int Count { get { return pages.Count; } }
        public IProjectionPage this[int index] { get { return pages[index]; } }
        public IEnumerator<IProjectionPage> GetEnumerator() { return pages.Cast<IProjectionPage>().GetEnumerator(); }
        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }
}
