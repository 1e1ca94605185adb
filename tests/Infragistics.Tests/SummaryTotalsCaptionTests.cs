using System;
using System.Data;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    /// <summary>
    /// A summary menu's "Totals" caption: CAIRSMenuSummaryTreeForm puts a Sum on the summary band's first column, which is a key
    /// of GUIDs when the view groups by one (the Vendor Media Import menu's GUID and VendorGUID views), and shows it as "Totals".
    /// </summary>
    [Collection("WinForms")]
    public class SummaryTotalsCaptionTests
    {
        [Fact]
        public void SumOverAColumnOfGuids_ShowsItsCaption()
        {
            using (Form form = new Form())
            {
                DataTable table = new DataTable("Summary");
                table.Columns.Add("GUID", typeof(Guid));
                table.Columns.Add("Total_Records", typeof(int));
                table.Rows.Add(Guid.NewGuid(), 1);
                table.Rows.Add(Guid.NewGuid(), 2);
                UltraGrid grid = new UltraGrid { Dock = DockStyle.Fill };
                form.Controls.Add(grid);
                grid.DataSource = table;
                UltraGridBand band = grid.DisplayLayout.Bands[0];

                band.Summaries.Add("TTotals", SummaryType.Sum, band.Columns[0], SummaryPosition.UseSummaryPositionColumn).DisplayFormat = "Totals";
                band.Summaries.Add("TCount", SummaryType.Sum, band.Columns["Total_Records"], SummaryPosition.UseSummaryPositionColumn).DisplayFormat = "{0}";

                Assert.Equal("Totals", grid.Rows.SummaryValues["TTotals"].SummaryText);
                Assert.Equal("3", grid.Rows.SummaryValues["TCount"].SummaryText);
            }
        }
    }
}
