/*
 * Exercises the report and workbook APIs with no form or control involved: a report is built
 * section by section and then published to a stream, or generated into pages that are drawn
 * through a recording canvas, and a workbook is saved to a temporary file and loaded back. This
 * class carries no Collection attribute, so it does not join the WinForms collection and gets no
 * display from its fixture.
 */
using System;
using System.IO;
using System.Text;
using Infragistics.Documents.Report;
using Infragistics.Documents.Report.Band;
using Infragistics.Documents.Report.Grid;
using Infragistics.Documents.Report.Section;
using Infragistics.Excel;
using Xunit;

namespace Infragistics.Tests
{
    public class DocumentTests
    {
        [Fact]
        public void Report_PublishesAPdf()
        {
            Report report = new Report();
            ISection section = report.AddSection();
            section.AddText().AddContent("Hello report");

            // The PDF goes to memory, so only its first four bytes need reading; "%PDF" is the
            // ASCII header every PDF file begins with.
            MemoryStream stream = new MemoryStream();
            report.Publish(stream, FileFormat.PDF);

            Assert.StartsWith("%PDF", Encoding.ASCII.GetString(stream.ToArray(), 0, 4));
        }

        [Fact]
        public void LongGrid_FlowsOntoMorePages()
        {
            Report report = new Report();
            ISection section = report.AddSection();
            IBand band = section.AddBand();
            // Header.Repeat puts the header on each generated page. With 200 single-text rows the
            // grid is expected to overflow one page, so Generate must return more than one page.
            band.Header.Repeat = true;
            band.Header.AddText().AddContent("Header");
            IGrid grid = band.AddGrid();
            grid.AddColumn();
            for (int i = 0; i < 200; i++) grid.AddRow().AddCell().AddText().AddContent("Row " + i);

            Assert.True(report.Generate().Count > 1);
        }

        /// <summary>
        /// Implements the page canvas with every call but DrawText ignored, so a drawn page can be
        /// read back as the ordered list of text runs it emitted.
        /// </summary>
        private class TextRecorder : Documents.Report.IPageCanvas
        {
            public readonly System.Collections.Generic.List<string> Texts = new System.Collections.Generic.List<string>();
            public void DrawText(string text, Documents.Graphics.Font font, Documents.Graphics.Color color, float x, float y) { Texts.Add(text); }
            public void DrawLine(Documents.Graphics.Pen pen, float x1, float y1, float x2, float y2) { }
            public void DrawRectangle(Documents.Graphics.Pen pen, float x, float y, float width, float height) { }
            public void FillRectangle(Documents.Graphics.Color color, float x, float y, float width, float height) { }
            public void DrawImage(Documents.Graphics.Image image, float x, float y, float width, float height) { }
        }

        [Fact]
        public void PageNumberText_ShowsTheNumberOfEachPage()
        {
            Report report = new Report();
            ISection section = report.AddSection();
            IBand band = section.AddBand();
            band.Header.Repeat = true;
            Documents.Report.Text.IText header = band.Header.AddText();
            header.AddContent("Page ");
            // The numeric page field follows the literal text, so the header draws as two runs:
            // "Page " and then the number.
            header.AddPageNumber(Documents.Report.Text.PageNumberFormat.Numeric, null);
            IGrid grid = band.AddGrid();
            grid.AddColumn();
            for (int i = 0; i < 200; i++) grid.AddRow().AddCell().AddText().AddContent("Row " + i);

            var pages = report.Generate();
            // Each page gets its own recorder; Generate's items are cast to LaidOutPage to reach
            // Draw.
            TextRecorder first = new TextRecorder(), second = new TextRecorder();
            ((Documents.Report.LaidOutPage)pages[0]).Draw(first);
            ((Documents.Report.LaidOutPage)pages[1]).Draw(second);

            // The header's runs come first on each page, so page one starts with "Page " and "1"
            // and page two with "Page " and "2".
            Assert.Equal(new[] { "Page ", "1" }, first.Texts.GetRange(0, 2));
            Assert.Equal(new[] { "Page ", "2" }, second.Texts.GetRange(0, 2));
        }

        [Fact]
        public void Xps_IsRefused()
        {
            Report report = new Report();
            report.AddSection();
            // XPS is a FileFormat value, yet Publish throws NotSupportedException for it.
            Assert.Throws<NotSupportedException>(() => report.Publish(new MemoryStream(), FileFormat.XPS));
        }

        [Fact]
        public void Workbook_SavesAndLoadsItsCells()
        {
            Workbook book = new Workbook();
            Worksheet sheet = book.Worksheets.Add("Data");
            sheet.Rows[0].Cells[0].Value = "Name";
            sheet.Rows[1].Cells[0].Value = "Bob";
            sheet.Rows[1].Cells[1].Value = 42;
            // One merged region is added so the round trip can be checked to keep the region
            // count.
            sheet.MergedCellsRegions.Add(2, 0, 2, 1);
            // A GUID file name keeps parallel runs from sharing a file; the finally block deletes
            // it even when an assertion fails.
            string file = Path.Combine(Path.GetTempPath(), Guid.NewGuid() + ".xlsx");
            try
            {
                book.Save(file);
                Workbook loaded = Workbook.Load(file);

                Worksheet data = loaded.Worksheets["Data"];
                Assert.Equal("Bob", data.Rows[1].Cells[0].Value);
                // The integer 42 comes back as the double 42.0, so loaded numbers are compared as
                // doubles.
                Assert.Equal(42.0, data.Rows[1].Cells[1].Value);
                Assert.Equal(1, data.MergedCellsRegions.Count);
            }
            finally { File.Delete(file); }
        }

        [Fact]
        public void Worksheets_RefuseADuplicateName()
        {
            Workbook book = new Workbook();
            book.Worksheets.Add("Data");
            // "data" differs from "Data" only in case, and Add still throws ArgumentException, so
            // sheet names are compared without regard to case.
            Assert.Throws<ArgumentException>(() => book.Worksheets.Add("data"));
        }
    }
}
