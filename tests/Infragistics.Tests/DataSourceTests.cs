/*
 * WinForms tests of UltraDataSource on its own and bound to an UltraGrid: virtual rows whose
 * values come from CellDataRequested, the add row at top and bottom, cancellable update and delete
 * events, and child rows made per parent row. Each test builds its own source; those with a grid
 * put it on a form that is disposed at the end.
 */
using System.Collections.Generic;
using System.Windows.Forms;
using Infragistics.Win.UltraWinDataSource;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class DataSourceTests
    {
        [Fact]
        public void Grid_ShowsVirtualRows_WhoseValuesComeFromCellDataRequested()
        {
            using (Form form = new Form())
            {
                UltraDataSource source = new UltraDataSource();
                source.Band.Columns.Add("Name", typeof(string));
                int requests = 0;
                // The count comes from InitializeRowsCollection; no row values are stored, so
                // every value is requested.
                source.InitializeRowsCollection += (s, e) => e.Rows.SetCount(3);
                source.CellDataRequested += (s, e) => { requests++; e.Data = "row" + e.Row.Index; };
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);

                grid.DataSource = source;

                Assert.Equal(3, grid.Rows.Count);
                Assert.Equal("row2", grid.Rows[2].Cells["Name"].Value);
                Assert.Same(source.Rows[2], grid.Rows[2].ListObject);
                // Reading the same cell through the source after the grid has shown it raises no
                // further request, so the value is kept after the first one.
                int asked = requests;
                Assert.Equal("row2", source.Rows[2]["Name"]);
                Assert.Equal(asked, requests);
            }
        }

        [Fact]
        public void AddingTheFirstRow_ToAnEmptySourceWithAnAddRow_ShowsItOnce()
        {
            using (Form form = new Form())
            {
                UltraDataSource source = new UltraDataSource();
                source.Band.Columns.Add("Name", typeof(string));
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);
                grid.DataSource = source;
                grid.DisplayLayout.Override.AllowAddNew = AllowAddNew.TemplateOnTop;
                form.Show();

                // With the add row on top, adding the first row through the source must give one
                // grid row, not the row plus a copy.
                UltraDataRow row = source.Rows.Add(true);
                row["Name"] = "first";

                Assert.Equal(1, source.Rows.Count);
                Assert.Equal(1, grid.Rows.Count);
                Assert.Equal("first", grid.Rows[0].Cells["Name"].Value);
            }
        }

        [Fact]
        public void AUserEnteringTheAddRow_AddsOneRow_AndAddNewAfterIt_OneMore()
        {
            using (Form form = new Form())
            {
                UltraDataSource source = new UltraDataSource();
                source.Band.Columns.Add("Name", typeof(string));
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);
                grid.DataSource = source;
                grid.DisplayLayout.Override.AllowAddNew = AllowAddNew.TemplateOnBottom;
                form.Show();

                DataGridView view = grid.GridView;
                // Moving the current cell into the DataGridView's new row adds one source row;
                // AddNew afterwards adds a second.
                view.CurrentCell = view.Rows[view.NewRowIndex].Cells[0];
                Assert.Equal(1, source.Rows.Count);
                grid.DisplayLayout.Bands[0].AddNew();
                Assert.Equal(2, source.Rows.Count);
            }
        }

        [Fact]
        public void CancelledUpdatesAndDeletes_LeaveTheRows()
        {
            UltraDataSource source = new UltraDataSource();
            UltraDataColumn name = source.Band.Columns.Add("Name");
            UltraDataRow row = source.Rows.Add();
            row[name] = "a";
            source.CellDataUpdating += (s, e) => e.Cancel = (string)e.NewValue == "bad";
            source.RowDeleting += (s, e) => e.Cancel = true;

            // The cancelled update leaves "a", and Remove with RowDeleting cancelled returns false
            // and keeps the row.
            row[name] = "bad";

            Assert.Equal("a", row[name]);
            Assert.False(source.Rows.Remove(row, true));
            Assert.Equal(1, source.Rows.Count);
        }

        [Fact]
        public void ChildRows_AreMadePerParentRow_ForAChildBand()
        {
            UltraDataSource source = new UltraDataSource();
            UltraDataBand child = source.Band.ChildBands.Add("Child");
            List<string> made = new List<string>();
            // The event fires once for the root band, key "Band 0", and once for the child
            // collection on first request; the second GetChildRows returns the same collection
            // without firing again.
            source.InitializeRowsCollection += (s, e) => { made.Add(e.Rows.Band.Key); if (e.Rows.ParentRow != null) e.Rows.SetCount(1); };
            source.Rows.SetCount(2);

            UltraDataRowsCollection childRows = source.Rows[1].GetChildRows("Child");

            Assert.Same(childRows, source.Rows[1].GetChildRows(child));
            Assert.Same(source.Rows[1], childRows[0].ParentRow);
            Assert.Equal(new[] { "Band 0", "Child" }, made);
        }
    }
}
