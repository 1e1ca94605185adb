// Stands in for Infragistics.Documents.Report (Infragistics' report writer): a report of sections
// holding bands, texts, tables, grids, gaps, rules and canvases, written to PDF by PDFsharp
// (see Documents.Pdf.cs).
using System;
using System.Collections.Generic;
using System.IO;
using Infragistics.Documents.Graphics;

namespace Infragistics.Documents.Report
{
    public enum FileFormat { PDF, XPS }
    /// <summary>Placement of text; Far is the end of the line (right).</summary>
    public enum Alignment { Left, Center, Right, Top, Middle, Bottom, Justify, Far = Right }

    /// <summary>Horizontal and vertical placement of text.</summary>
    public class TextAlignment
    {
        public TextAlignment(Alignment horizontal) : this(horizontal, Alignment.Top) { }
        public TextAlignment(Alignment horizontal, Alignment vertical) { Horizontal = horizontal; Vertical = vertical; }
        public Alignment Horizontal { get; set; }
        public Alignment Vertical { get; set; }
        public static TextAlignment Left { get { return new TextAlignment(Alignment.Left); } }
        public static TextAlignment Center { get { return new TextAlignment(Alignment.Center); } }
        public static TextAlignment Right { get { return new TextAlignment(Alignment.Right); } }
        public static TextAlignment Justify { get { return new TextAlignment(Alignment.Justify); } }
    }

    /// <summary>Horizontal and vertical placement of content in its area.</summary>
    public class ContentAlignment
    {
        public ContentAlignment(Alignment horizontal, Alignment vertical) { Horizontal = horizontal; Vertical = vertical; }
        public Alignment Horizontal { get; set; }
        public Alignment Vertical { get; set; }
        public static ContentAlignment Left { get { return new ContentAlignment(Alignment.Left, Alignment.Top); } }
        public static ContentAlignment Center { get { return new ContentAlignment(Alignment.Center, Alignment.Top); } }
        public static ContentAlignment Right { get { return new ContentAlignment(Alignment.Right, Alignment.Top); } }
    }

    public class Margins
    {
        public Margins() { }
        public Margins(float all) : this(all, all, all, all) { }
        public Margins(float horizontal, float vertical) : this(horizontal, horizontal, vertical, vertical) { }
        public Margins(float left, float right, float top, float bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public float Left { get; set; }
        public float Right { get; set; }
        public float Top { get; set; }
        public float Bottom { get; set; }
    }

    public class Paddings : Margins
    {
        public Paddings() { }
        public Paddings(float all) : base(all) { }
        public Paddings(float horizontal, float vertical) : base(horizontal, vertical) { }
        public Paddings(float left, float right, float top, float bottom) : base(left, right, top, bottom) { }
    }

    /// <summary>Standard page margins (points).</summary>
    public static class PageMargins
    {
        public static Margins Narrow { get { return new Margins(36, 36, 36, 36); } }
        public static Margins Normal { get { return new Margins(72, 72, 72, 72); } }
        public static Margins Wide { get { return new Margins(144, 144, 72, 72); } }
    }

    /// <summary>The lines around an element: left, right, top and bottom pens.</summary>
    public class Borders
    {
        public Borders() { }
        public Borders(Pen all) : this(all, all, all, all) { }
        public Borders(Pen left, Pen right, Pen top, Pen bottom) { Left = left; Right = right; Top = top; Bottom = bottom; }
        public Pen Left { get; set; }
        public Pen Right { get; set; }
        public Pen Top { get; set; }
        public Pen Bottom { get; set; }
    }

    public class Background
    {
        public Background(Color color) : this(new SolidColorBrush(color)) { }
        public Background(Brush brush) { Brush = brush; }
        public Brush Brush { get; set; }
    }

    public class PageSize
    {
        public PageSize(float width, float height) { Width = width; Height = height; }
        public float Width { get; set; }
        public float Height { get; set; }
        public static PageSize Letter { get { return new PageSize(612, 792); } }
        public static PageSize Legal { get { return new PageSize(612, 1008); } }
        public static PageSize A4 { get { return new PageSize(595, 842); } }
    }

    public static class PageSizes
    {
        public static PageSize Letter { get { return PageSize.Letter; } }
        public static PageSize Legal { get { return PageSize.Legal; } }
        public static PageSize A4 { get { return PageSize.A4; } }
    }

    /// <summary>A width: fixed (points), relative (share of what is left) or automatic (the content's).</summary>
    public abstract class Width { }
    public class FixedWidth : Width { public FixedWidth(float value) { Value = value; } public float Value { get; } }
    public class RelativeWidth : Width
    {
        public RelativeWidth(float value) { Value = value; }
        /// <summary>A share of the free width that stays between minimum and maximum points.</summary>
        public RelativeWidth(float value, float minimum, float maximum) : this(value) { Minimum = minimum; Maximum = maximum; }
        public float Value { get; }
        public float Minimum { get; }
        public float Maximum { get; } = float.MaxValue;
    }
    public class AutoWidth : Width { private AutoWidth() { } public static AutoWidth Instance { get; } = new AutoWidth(); }

    public abstract class Height { }
    public class FixedHeight : Height { public FixedHeight(float value) { Value = value; } public float Value { get; } }
    public class RelativeHeight : Height { public RelativeHeight(float value) { Value = value; } public float Value { get; } }
    public class AutoHeight : Height { private AutoHeight() { } public static AutoHeight Instance { get; } = new AutoHeight(); }

    /// <summary>Vertical space.</summary>
    public interface IGap
    {
        Height Height { get; set; }
    }

    /// <summary>A horizontal line across the area.</summary>
    public interface IRule
    {
        Pen Pen { get; set; }
        Margins Margins { get; set; }
    }

    /// <summary>An area drawn with graphics operations.</summary>
    public interface ICanvas : IGraphics
    {
        Width Width { get; set; }
        Height Height { get; set; }
        /// <summary>A graphics object to measure text with (the caller disposes it).</summary>
        System.Drawing.Graphics CreateGraphics();
    }

    /// <summary>An area where elements are placed at given positions.</summary>
    public interface ISite
    {
        /// <summary>The height the site takes in the flow (null: as high as what it holds).</summary>
        Height Height { get; set; }
        Text.IText AddText(float x, float y);
        ICanvas AddCanvas(float x, float y);
    }

    /// <summary>Report-wide preferences.</summary>
    public class ReportPreferences
    {
        public Preferences.Printing.PrintingPreferences Printing { get; } = new Preferences.Printing.PrintingPreferences();
    }

    /// <summary>A report: its sections, written to a PDF file or stream by Publish.</summary>
    public class Report
    {
        private readonly List<Section.ISection> sections = new List<Section.ISection>();

        public ReportPreferences Preferences { get; } = new ReportPreferences();
        public Info Info { get; } = new Info();
        public IList<Section.ISection> Sections { get { return sections; } }

        public Section.ISection AddSection()
        {
            Section.ReportSection section = new Section.ReportSection(this);
            sections.Add(section);
            return section;
        }

        public void Publish(string fileName, FileFormat format)
        {
            using (FileStream stream = File.Create(fileName)) Publish(stream, format);
        }

        /// <summary>Writes the report; only PDF can be written here.</summary>
        public void Publish(Stream stream, FileFormat format)
        {
            if (format != FileFormat.PDF) throw new NotSupportedException("Only PDF reports can be written; XPS needs the Windows XPS writer.");
            ReportLayout.WritePdf(this, stream);
        }

        /// <summary>Lays the report out and returns its pages.</summary>
        public Projection.IProjectionPageCollection Generate()
        {
            return new Projection.ProjectionPageCollection(ReportLayout.Paginate(this));
        }

        /// <summary>Prints the report's pages on the named printer.</summary>
        public void Print(string printerName)
        {
            List<LaidOutPage> pages = ReportLayout.Paginate(this);
            if (pages.Count == 0) return;
            using (System.Drawing.Printing.PrintDocument document = new System.Drawing.Printing.PrintDocument())
            {
                if (!string.IsNullOrEmpty(printerName)) document.PrinterSettings.PrinterName = printerName;
                document.DocumentName = Info.Title ?? "Report";
                int next = 0;
                document.PrintPage += (s, e) =>
                {
                    pages[next].Draw(new GdiPageCanvas(e.Graphics));
                    next++;
                    e.HasMorePages = next < pages.Count;
                };
                document.Print();
            }
        }
    }

    public class Info
    {
        public string Title { get; set; }
        public string Author { get; set; }
        public string Subject { get; set; }
        public string Creator { get; set; }
    }
}

namespace Infragistics.Documents.Report.Preferences.Printing
{
    public enum PaperSize { Auto, Letter, Legal, A4, A3, Executive }

    [Flags]
    public enum PaperOrientation { Auto = 0, Portrait = 1, Landscape = 2, OrientationFromPreview = 4 }

    /// <summary>How the report asks to be printed.</summary>
    public class PrintingPreferences
    {
        public PaperSize PaperSize { get; set; }
        public PaperOrientation PaperOrientation { get; set; }
    }
}
