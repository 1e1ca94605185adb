// Stands in for the element interfaces of Infragistics.Documents.Report (.Section, .Band, .Text,
// .Table, .Grid): the report's content tree, kept here and laid out by Documents.Pdf.cs.
using System;
using System.Collections.Generic;
using Infragistics.Documents.Graphics;
using Infragistics.Documents.Report.Band;
using Infragistics.Documents.Report.Grid;
using Infragistics.Documents.Report.Table;
using Infragistics.Documents.Report.Text;

namespace Infragistics.Documents.Report
{
    /// <summary>Base of the content elements: the box settings every element has.</summary>
    internal abstract class ReportElement
    {
        public Margins Margins { get; set; } = new Margins();
        public Paddings Paddings { get; set; } = new Paddings();
        public Borders Borders { get; set; }
        public Background Background { get; set; }
        public Width Width { get; set; }
        public Height Height { get; set; }
    }

    /// <summary>An element holding other elements one below the other.</summary>
    internal abstract class ContainerElement : ReportElement
    {
        internal readonly List<object> Children = new List<object>();
        internal T Add<T>(T child) { Children.Add(child); return child; }

        public IText AddText() { return Add(new TextElement()); }
        public ITable AddTable() { return Add(new TableElement()); }
        public IGrid AddGrid() { return Add(new GridElement()); }
        public IGap AddGap() { return Add(new GapElement()); }
        public IRule AddRule() { return Add(new RuleElement()); }
        public ICanvas AddCanvas() { return Add(new CanvasElement()); }
        public IBand AddBand() { return Add(new BandElement()); }
        public TOC.ITOC AddTOC() { return Add(new TocElement()); }
        /// <summary>An area in the flow where texts and canvases are placed at given positions; as high as what it holds.</summary>
        public ISite AddSite() { return Add(new Section.SiteElement()); }

        /// <summary>An image at its own size (pixels at 96 dpi, in points), as a canvas that draws it.</summary>
        public IImage AddImage(Image image)
        {
            ImageElement element = new ImageElement { Height = new FixedHeight(image.Height * 0.75f) };
            element.DrawImage(image, 0, 0);
            return Add(element);
        }
    }

    /// <summary>An image placed in the content.</summary>
    public interface IImage { }

    internal class ImageElement : CanvasElement, IImage { }

    internal class GapElement : ReportElement, IGap
    {
        public GapElement() { Height = new FixedHeight(10); }
    }

    internal class RuleElement : ReportElement, IRule
    {
        public Pen Pen { get; set; } = Graphics.Pens.Black;
    }

    /// <summary>A canvas: its drawing operations, replayed at its position.</summary>
    internal class CanvasElement : ReportElement, ICanvas
    {
        internal readonly List<Action<IGraphics>> Operations = new List<Action<IGraphics>>();
        internal float X, Y;
        public Pen Pen { get; set; } = Graphics.Pens.Black;
        public Brush Brush { get; set; } = Graphics.Brushes.Black;
        public Font Font { get; set; } = new Font("Arial", 10);
        private static readonly System.Drawing.Bitmap measureSurface = new System.Drawing.Bitmap(1, 1);

        public System.Drawing.Graphics CreateGraphics()
        {
            lock (measureSurface) return System.Drawing.Graphics.FromImage(measureSurface);
        }

        private void Record(Action<IGraphics> op)
        {
            Pen pen = Pen; Brush brush = Brush; Font font = Font;
            Operations.Add(g => { g.Pen = pen; g.Brush = brush; g.Font = font; op(g); });
        }

        public void DrawLine(float x1, float y1, float x2, float y2) { Record(g => g.DrawLine(x1, y1, x2, y2)); }
        public void DrawRectangle(float x, float y, float width, float height) { Record(g => g.DrawRectangle(x, y, width, height)); }
        public void FillRectangle(float x, float y, float width, float height) { Record(g => g.FillRectangle(x, y, width, height)); }
        public void DrawString(float x, float y, string text) { Record(g => g.DrawString(x, y, text)); }
        public void DrawString(string text) { Record(g => g.DrawString(text)); }
        public void DrawImage(Image image, float x, float y) { Record(g => g.DrawImage(image, x, y)); }
        public void DrawImage(Image image, float x, float y, float width, float height) { Record(g => g.DrawImage(image, x, y, width, height)); }
        public void DrawImage(Image image, float x, float y, float width, float height, Color color) { Record(g => g.DrawImage(image, x, y, width, height, color)); }
    }

    /// <summary>A run of text with its style (null: the element's style).</summary>
    internal class TextRun
    {
        public string Text;
        public Style Style;
        /// <summary>Stands for the number of the page it is drawn on.</summary>
        public bool PageNumber;
    }

    internal class TextElement : ReportElement, IText
    {
        internal readonly List<TextRun> Runs = new List<TextRun>();
        internal float X, Y;
        public Style Style { get; set; }
        public TextAlignment Alignment { get; set; } = TextAlignment.Left;
        public float LineSpacing { get; set; }
        public void AddContent(string text) { Runs.Add(new TextRun { Text = text ?? string.Empty }); }
        public void AddContent(string text, Style style) { Runs.Add(new TextRun { Text = text ?? string.Empty, Style = style }); }
        public void AddLineFeed() { Runs.Add(new TextRun { Text = "\n" }); }
        public TextHeading Heading { get; set; }
        public void AddPageNumber(PageNumberFormat format, Style style) { Runs.Add(new TextRun { Text = string.Empty, Style = style, PageNumber = true }); }

        /// <summary>Adds text written with simple markup; the tags are dropped and the text kept.</summary>
        public void AddRichContent(string text)
        {
            string plain = System.Text.RegularExpressions.Regex.Replace(text ?? string.Empty, "<br\\s*/?>", "\n", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            plain = System.Text.RegularExpressions.Regex.Replace(plain, "<[^>]+>", string.Empty);
            Runs.Add(new TextRun { Text = System.Net.WebUtility.HtmlDecode(plain) });
        }

        /// <summary>
        /// Formatting tags such as bold or italic are removed in this stub rather than applied,
        /// unlike Infragistics rich content, which styles the text by them.
        /// </summary>
        public void AddRichContent(string text, Style style) { AddRichContent(text); Runs[Runs.Count - 1].Style = style; }
    }

    internal class TableElement : ReportElement, ITable
    {
        internal readonly List<TableRowElement> Rows = new List<TableRowElement>();
        public ITableRow AddRow() { TableRowElement row = new TableRowElement(); Rows.Add(row); return row; }
    }

    internal class TableRowElement : ReportElement, ITableRow
    {
        internal readonly List<TableCellElement> Cells = new List<TableCellElement>();
        public bool KeepWithNext { get; set; }
        public ITableCell AddCell() { TableCellElement cell = new TableCellElement(); Cells.Add(cell); return cell; }
    }

    internal class TableCellElement : ContainerElement, ITableCell
    {
        public ContentAlignment Alignment { get; set; }
    }

    internal class GridElement : ReportElement, IGrid
    {
        internal readonly List<GridColumnElement> Columns = new List<GridColumnElement>();
        internal readonly List<GridRowElement> Rows = new List<GridRowElement>();
        public IGridColumn AddColumn() { GridColumnElement c = new GridColumnElement(); Columns.Add(c); return c; }
        public IGridRow AddRow() { GridRowElement r = new GridRowElement(); Rows.Add(r); return r; }
    }

    internal class GridColumnElement : IGridColumn
    {
        public Width Width { get; set; } = new RelativeWidth(1);
    }

    internal class GridRowElement : ReportElement, IGridRow
    {
        internal readonly List<GridCellElement> Cells = new List<GridCellElement>();
        public IGridCell AddCell() { GridCellElement c = new GridCellElement(); Cells.Add(c); return c; }
    }

    internal class GridCellElement : ContainerElement, IGridCell
    {
        public int ColSpan { get; set; } = 1;
        public int RowSpan { get; set; } = 1;
        public ContentAlignment Alignment { get; set; }
    }

    internal class BandElement : ContainerElement, IBand
    {
        private BandHeaderElement header;
        private BandFooterElement footer;
        public IBandHeader Header { get { return header ?? (header = new BandHeaderElement()); } }
        public IBandFooter Footer { get { return footer ?? (footer = new BandFooterElement()); } }
        public bool Stretch { get; set; } = true;
        internal BandHeaderElement PeekHeader { get { return header; } }
        internal BandFooterElement PeekFooter { get { return footer; } }
    }

    internal class BandHeaderElement : ContainerElement, IBandHeader
    {
        public bool Repeat { get; set; }
    }

    internal class BandFooterElement : ContainerElement, IBandFooter
    {
        public bool Repeat { get; set; }
    }

    /// <summary>A table of contents; its levels set how entries of each level are shown.</summary>
    internal class TocElement : ReportElement, TOC.ITOC
    {
        internal readonly List<TocLevel> Levels = new List<TocLevel>();
        public TOC.ILevel AddLevel() { TocLevel level = new TocLevel(); Levels.Add(level); return level; }
    }

    internal class TocLevel : TOC.ILevel
    {
        public Indents Indents { get; } = new Indents();
        public Style Style { get; set; }
        public char Leader { get; set; } = '.';
    }

    public class Indents
    {
        public float Left { get; set; }
        public float Right { get; set; }
    }
}

namespace Infragistics.Documents.Report.Text
{
    /// <summary>Font and brush of text.</summary>
    public class Style
    {
        public Style(Font font, Brush brush) { Font = font; Brush = brush; }
        public Font Font { get; set; }
        public Brush Brush { get; set; }
    }

    public interface IText
    {
        Style Style { get; set; }
        TextAlignment Alignment { get; set; }
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        Width Width { get; set; }
        Height Height { get; set; }
        float LineSpacing { get; set; }
        void AddContent(string text);
        void AddContent(string text, Style style);
        void AddRichContent(string text);
        void AddRichContent(string text, Style style);
        void AddLineFeed();
        /// <summary>The heading level of the text (for a table of contents).</summary>
        TextHeading Heading { get; set; }
        /// <summary>Adds the number of the page the text is drawn on.</summary>
        void AddPageNumber(PageNumberFormat format, Style style);
    }

    public enum TextHeading { None, Heading1, Heading2, Heading3, Heading4, Heading5, Heading6, Heading7, Heading8, Heading9 }
    public enum PageNumberFormat { Numeric }
}

namespace Infragistics.Documents.Report.Table
{
    public interface ITable
    {
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        Width Width { get; set; }
        ITableRow AddRow();
    }

    public interface ITableRow
    {
        Borders Borders { get; set; }
        Background Background { get; set; }
        Height Height { get; set; }
        /// <summary>Whether the row stays on the same page as the row after it.</summary>
        bool KeepWithNext { get; set; }
        ITableCell AddCell();
    }

    public interface ITableCell
    {
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        Width Width { get; set; }
        Height Height { get; set; }
        ContentAlignment Alignment { get; set; }
        IText AddText();
        IGap AddGap();
        IRule AddRule();
        ITable AddTable();
        ICanvas AddCanvas();
    }
}

namespace Infragistics.Documents.Report.Grid
{
    public interface IGrid
    {
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        Width Width { get; set; }
        IGridColumn AddColumn();
        IGridRow AddRow();
    }

    public interface IGridColumn
    {
        Width Width { get; set; }
    }

    public interface IRow
    {
        Borders Borders { get; set; }
        Background Background { get; set; }
        Height Height { get; set; }
    }

    public interface IGridRow : IRow
    {
        IGridCell AddCell();
    }

    public interface IGridCell
    {
        int ColSpan { get; set; }
        int RowSpan { get; set; }
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        ContentAlignment Alignment { get; set; }
        IText AddText();
        IGap AddGap();
        IRule AddRule();
        ITable AddTable();
        ICanvas AddCanvas();
    }
}

namespace Infragistics.Documents.Report.Band
{
    public interface IBandHeader
    {
        bool Repeat { get; set; }
        Height Height { get; set; }
        Background Background { get; set; }
        Borders Borders { get; set; }
        IText AddText();
        IGrid AddGrid();
        ITable AddTable();
        IGap AddGap();
        IRule AddRule();
        ICanvas AddCanvas();
    }

    public interface IBandFooter
    {
        bool Repeat { get; set; }
        Height Height { get; set; }
        IText AddText();
        IGrid AddGrid();
        ITable AddTable();
        IGap AddGap();
        IRule AddRule();
    }

    public interface IBand
    {
        Margins Margins { get; set; }
        Paddings Paddings { get; set; }
        Borders Borders { get; set; }
        Background Background { get; set; }
        Width Width { get; set; }
        /// <summary>Whether the band grows to the height its content needs; the layout (Documents.Pdf.cs) sizes every band by its content.</summary>
        bool Stretch { get; set; }
        IBandHeader Header { get; }
        IBandFooter Footer { get; }
        IBand AddBand();
        IText AddText();
        ITable AddTable();
        IGrid AddGrid();
        IGap AddGap();
        IRule AddRule();
        ICanvas AddCanvas();
        TOC.ITOC AddTOC();
        ISite AddSite();
    }
}

namespace Infragistics.Documents.Report.TOC
{
    public interface ITOC
    {
        ILevel AddLevel();
    }

    public interface ILevel
    {
        Indents Indents { get; }
        Text.Style Style { get; set; }
        char Leader { get; set; }
    }
}

namespace Infragistics.Documents.Report.Section
{
    /// <summary>Page numbering of a section: a template with [Page #] and [TotalPages], placed on each page.</summary>
    public class PageNumbering
    {
        public Style Style { get; set; }
        public string Template { get; set; } = "[Page #]";
        public bool SkipFirst { get; set; }
        public ContentAlignment Alignment { get; set; } = new ContentAlignment(Infragistics.Documents.Report.Alignment.Right, Infragistics.Documents.Report.Alignment.Bottom);
        public float OffsetX { get; set; }
        public float OffsetY { get; set; }
        public int Start { get; set; } = 1;
    }

    /// <summary>An area of each page where elements are placed at positions.</summary>
    internal class SiteElement : ISite
    {
        internal readonly List<object> Children = new List<object>();
        /// <summary>Null: as high as what it holds.</summary>
        public Height Height { get; set; }
        public IText AddText(float x, float y) { TextElement t = new TextElement { X = x, Y = y }; Children.Add(t); return t; }
        public ICanvas AddCanvas(float x, float y) { CanvasElement c = new CanvasElement { X = x, Y = y }; Children.Add(c); return c; }
    }

    public interface ISectionHeader : ISite
    {
        new float Height { get; set; }
        bool Repeat { get; set; }
    }

    public interface ISectionFooter : ISite
    {
        new float Height { get; set; }
        bool Repeat { get; set; }
    }

    internal class SectionHeaderElement : SiteElement, ISectionHeader, ISectionFooter
    {
        public new float Height { get; set; } = 20;
        public bool Repeat { get; set; } = true;
    }

    /// <summary>Elements drawn over (or under) the content of a range of pages.</summary>
    public interface IDecoration : ISite
    {
        bool Rear { get; set; }
        void AddRange(int startPage, int endPage);
    }

    internal class DecorationElement : SiteElement, IDecoration
    {
        internal readonly List<Tuple<int, int>> Ranges = new List<Tuple<int, int>>();
        public bool Rear { get; set; } = true;
        public void AddRange(int startPage, int endPage) { Ranges.Add(Tuple.Create(startPage, endPage)); }
        internal bool Covers(int page)
        {
            if (Ranges.Count == 0) return true;
            foreach (Tuple<int, int> r in Ranges) if (page >= r.Item1 && page <= r.Item2) return true;
            return false;
        }
    }

    public interface ISection
    {
        Report Report { get; }
        Margins PageMargins { get; set; }
        PageSize PageSize { get; set; }
        PageNumbering PageNumbering { get; }
        IBand AddBand();
        IText AddText();
        ITable AddTable();
        IGrid AddGrid();
        IGap AddGap();
        IRule AddRule();
        ICanvas AddCanvas();
        ISectionHeader AddHeader();
        ISectionFooter AddFooter();
        IDecoration AddDecoration();
        IImage AddImage(Image image);
    }

    internal class ReportSection : ContainerElement, ISection
    {
        internal readonly List<SectionHeaderElement> Headers = new List<SectionHeaderElement>();
        internal readonly List<SectionHeaderElement> Footers = new List<SectionHeaderElement>();
        internal readonly List<DecorationElement> Decorations = new List<DecorationElement>();
        private PageNumbering pageNumbering;

        internal ReportSection(Report report) { Report = report; }

        public Report Report { get; }
        public Margins PageMargins { get; set; } = Infragistics.Documents.Report.PageMargins.Normal;
        public PageSize PageSize { get; set; } = PageSize.Letter;
        public PageNumbering PageNumbering { get { return pageNumbering ?? (pageNumbering = new PageNumbering()); } }
        internal PageNumbering PeekPageNumbering { get { return pageNumbering; } }

        public ISectionHeader AddHeader() { SectionHeaderElement h = new SectionHeaderElement(); Headers.Add(h); return h; }
        public ISectionFooter AddFooter() { SectionHeaderElement f = new SectionHeaderElement(); Footers.Add(f); return f; }
        public IDecoration AddDecoration() { DecorationElement d = new DecorationElement(); Decorations.Add(d); return d; }
    }
}
