using System.Windows.Forms;
using Infragistics.Win.UltraWinDataSource;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class TreeSourceTests
    {
        [Fact]
        public void AGridBoundToAHierarchicalSource_ListsItsChildBandsWithTheirColumns()
        {
            using (Form form = new Form())
            {
                UltraDataSource source = new UltraDataSource();
                source.Band.Columns.Add("Group", typeof(string));
                UltraDataBand detail = source.Band.ChildBands.Add("Detail");
                detail.Columns.Add("Name", typeof(string));
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);

                grid.DataSource = source;
                detail.Columns.Add("Cost", typeof(decimal));
                UltraDataBand parts = detail.ChildBands.Add("Parts");

                BandsCollection bands = grid.DisplayLayout.Bands;
                Assert.Equal(3, bands.Count);
                Assert.Same(bands[0], bands["Detail"].ParentBand);
                Assert.Equal(new[] { "Name", "Cost" }, new[] { bands["Detail"].Columns[0].Key, bands["Detail"].Columns[1].Key });
                Assert.Same(bands["Detail"], bands["Parts"].ParentBand);
            }
        }

        [Fact]
        public void InitializeDataRow_SeesEveryRowThatSetCountMade()
        {
            UltraDataSource source = new UltraDataSource();
            source.Band.Columns.Add("Name", typeof(string));
            var seen = new System.Collections.Generic.List<int>();
            source.InitializeDataRow += (s, e) => seen.Add(e.Row.ParentCollection.Count);

            source.Rows.SetCount(3);

            Assert.Equal(new[] { 3, 3, 3 }, seen);
        }
    }
}
