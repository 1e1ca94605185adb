/*
 * Covers UltraGrid and UltraCombo bound to a three-row table (ids 1, 2 and 3 with names Carol,
 * alice and Bob, in that order): binding order and events, edits and their cancellation, sorting,
 * filtering, activation and selection, value lists, hit testing, summaries and header check boxes.
 * Two helpers build the table and a docked, bound grid; the tests that hit-test, filter or select
 * show the form, and some pump messages with Application.DoEvents before reading. The class runs
 * in the WinForms collection and shares its display fixture.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class GridTests
    {
        /// <summary>
        /// Later tests index rows by this order, so Rows[0] is Carol, Rows[1] alice and Rows[2]
        /// Bob.
        /// </summary>
        private static DataTable People()
        {
            DataTable table = new DataTable("People");
            table.Columns.Add("Id", typeof(int));
            table.Columns.Add("Name", typeof(string));
            table.Rows.Add(1, "Carol");
            table.Rows.Add(2, "alice");
            table.Rows.Add(3, "Bob");
            return table;
        }

        /// <summary>
        /// Adds the grid to the form's controls and then sets DataSource; showing the form is left
        /// to the caller.
        /// </summary>
        private static UltraGrid BoundGrid(DataTable table, Form form)
        {
            UltraGrid grid = new UltraGrid { Dock = DockStyle.Fill };
            form.Controls.Add(grid);
            grid.DataSource = table;
            return grid;
        }

        [Fact]
        public void MemberOfADataSetSetBeforeTheSource_ShowsThatTablesRows()
        {
            // As the set window's speed dial member pane binds, shown (SpeedDialMemberDisplay.LoadGrid): the member first, then the DataSet.
            using (Form form = new Form())
            {
                // People is the second table, so the grid shows its rows only if the DataMember
                // set before DataSource is still applied once the source arrives.
                DataSet data = new DataSet();
                data.Tables.Add(new DataTable("Other"));
                data.Tables.Add(People());
                UltraGrid grid = new UltraGrid { Dock = DockStyle.Fill };
                form.Controls.Add(grid);
                form.Show();
                grid.DataMember = "People";
                grid.DataSource = data;
                // Pumps pending messages before the rows are read.
                Application.DoEvents();

                Assert.Equal(new object[] { "Carol", "alice", "Bob" }, grid.Rows.Cast<UltraGridRow>().Select(r => r.Cells["Name"].Value).ToArray());
            }
        }

        [Fact]
        public void CellLeavingEditModeUnchanged_WritesNothingToTheRow()
        {
            // As the speed dial group's member pane on Save: its first cell in edit mode, untouched, when the edit ends.
            using (Form form = new Form())
            {
                DataTable table = People();
                // AcceptChanges makes every row Unchanged, so any write during the edit would show
                // up as a ColumnChanged event or a Modified row state.
                table.AcceptChanges();
                UltraGrid grid = BoundGrid(table, form);
                form.Show();
                List<string> written = new List<string>();
                table.ColumnChanged += (s, e) => written.Add(e.Column.ColumnName);
                grid.ActiveCell = grid.Rows[0].Cells["Name"];
                grid.PerformAction(UltraGridAction.EnterEditMode);
                Assert.True(grid.ActiveCell.IsInEditMode);

                // Edit mode is entered and left with no typing between, and the test expects no
                // column write and the row still Unchanged.
                grid.PerformAction(UltraGridAction.ExitEditMode);

                Assert.Empty(written);
                Assert.Equal(DataRowState.Unchanged, table.Rows[0].RowState);
            }
        }

        [Fact]
        public void BoundToDataTable_ShowsItsRowsAndRaisesLayoutAndRowEvents()
        {
            using (Form form = new Form())
            {
                DataTable table = People();
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);
                List<string> events = new List<string>();
                // The handlers log in order: InitializeLayout once with both columns, then
                // InitializeRow for each row in table order.
                grid.InitializeLayout += (s, e) => events.Add("layout:" + e.Layout.Bands[0].Columns.Count);
                grid.InitializeRow += (s, e) => events.Add("row:" + e.Row.Cells["Name"].Value);

                grid.DataSource = table;

                Assert.Equal(new[] { "layout:2", "row:Carol", "row:alice", "row:Bob" }, events);
                Assert.Equal(3, grid.Rows.Count);
                // Each grid row wraps a DataRowView whose Row is the very DataRow of the table.
                Assert.Same(table.Rows[2], ((DataRowView)grid.Rows[2].ListObject).Row);
                // Looking up "name" finds the column keyed "Name", so column keys match without
                // regard to case.
                Assert.Equal("Name", grid.DisplayLayout.Bands[0].Columns["name"].Key);
            }
        }

        [Fact]
        public void SettingCellValue_WritesTheRowAndRaisesCellUpdateEvents()
        {
            using (Form form = new Form())
            {
                DataTable table = People();
                UltraGrid grid = BoundGrid(table, form);
                List<string> events = new List<string>();
                grid.BeforeCellUpdate += (s, e) => events.Add("before:" + e.NewValue);
                grid.AfterCellUpdate += (s, e) => events.Add("after:" + e.Cell.Column.Key);

                // Setting Value writes through to the bound DataRow, raising BeforeCellUpdate with
                // the new value and then AfterCellUpdate.
                grid.Rows[1].Cells["Name"].Value = "Alicia";

                Assert.Equal(new[] { "before:Alicia", "after:Name" }, events);
                Assert.Equal("Alicia", table.Rows[1]["Name"]);
            }
        }

        [Fact]
        public void CancelledBeforeCellUpdate_KeepsTheOldValue()
        {
            using (Form form = new Form())
            {
                DataTable table = People();
                UltraGrid grid = BoundGrid(table, form);
                bool after = false;
                // Cancelling in BeforeCellUpdate stops the write, so "Carol" stays in the table
                // and AfterCellUpdate is never raised.
                grid.BeforeCellUpdate += (s, e) => e.Cancel = true;
                grid.AfterCellUpdate += (s, e) => after = true;

                grid.Rows[0].Cells["Name"].Value = "Zed";

                Assert.Equal("Carol", table.Rows[0]["Name"]);
                Assert.False(after);
            }
        }

        [Fact]
        public void SortedColumns_OrderTheRows()
        {
            using (Form form = new Form())
            {
                UltraGrid grid = BoundGrid(People(), form);
                UltraGridBand band = grid.DisplayLayout.Bands[0];

                // The second argument true sorts descending, so ids 1, 2, 3 come back as 3, 2, 1
                // and the column shows the descending indicator.
                band.SortedColumns.Add(band.Columns["Id"], true);

                Assert.Equal(new object[] { 3, 2, 1 }, grid.Rows.Select(r => r.Cells["Id"].Value).ToArray());
                Assert.Equal(SortIndicator.Descending, band.Columns["Id"].SortIndicator);
            }
        }

        [Fact]
        public void ColumnFilter_HidesRowsThatFailIt()
        {
            using (Form form = new Form())
            {
                form.Show();
                UltraGrid grid = BoundGrid(People(), form);
                UltraGridBand band = grid.DisplayLayout.Bands[0];

                // Only "alice" starts with "a", so one row stays visible; Carol at index 0 stays
                // in Rows but is flagged filtered out, and clearing all filters shows all three
                // again.
                band.ColumnFilters["Name"].FilterConditions.Add(FilterComparisionOperator.StartsWith, "a");

                Assert.Equal(1, grid.Rows.VisibleRowCount);
                Assert.Equal("alice", grid.Rows.GetRowAtVisibleIndex(0).Cells["Name"].Value);
                Assert.True(grid.Rows[0].IsFilteredOut);

                band.ColumnFilters.ClearAllFilters();
                Assert.Equal(3, grid.Rows.VisibleRowCount);
            }
        }

        [Fact]
        public void ActiveRowAndSelection_FollowTheGrid()
        {
            using (Form form = new Form())
            {
                form.Show();
                UltraGrid grid = BoundGrid(People(), form);
                int activations = 0;
                grid.AfterRowActivate += (s, e) => activations++;

                // Activating row 2 raises AfterRowActivate once; selection is cleared and set on
                // its own, so Selected holds only Bob.
                grid.ActiveRow = grid.Rows[2];
                grid.Selected.Rows.Clear();
                grid.Selected.Rows.Add(grid.Rows[2]);

                Assert.Equal(2, grid.ActiveRow.Index);
                Assert.Equal(1, activations);
                Assert.Equal(new[] { "Bob" }, grid.Selected.Rows.Select(r => (string)r.Cells["Name"].Value).ToArray());
            }
        }

        [Fact]
        public void ValueList_GivesTheTextTheCellShows()
        {
            using (Form form = new Form())
            {
                UltraGrid grid = BoundGrid(People(), form);
                // The list maps only value 2 to "Two"; id 3 has no item, so its cell shows the raw
                // value as text.
                ValueList list = grid.DisplayLayout.ValueLists.Add("ids");
                list.ValueListItems.Add(2, "Two");
                grid.DisplayLayout.Bands[0].Columns["Id"].ValueList = list;

                Assert.Equal("Two", grid.Rows[1].Cells["Id"].Text);
                Assert.Equal("3", grid.Rows[2].Cells["Id"].Text);
            }
        }

        [Fact]
        public void ElementFromPoint_OnACell_HasItsRowAndColumn_OnAHeader_HasNoRow()
        {
            using (Form form = new Form { Size = new Size(500, 300) })
            {
                UltraGrid grid = BoundGrid(People(), form);
                form.Show();
                Application.DoEvents();
                DataGridView view = grid.GridView;
                // Column 1 is Name and row 1 is alice; row -1 gives the header's rectangle.
                // Offsetting 3 pixels from each corner lands inside the rectangle.
                Rectangle cell = view.GetCellDisplayRectangle(1, 1, false);
                Rectangle header = view.GetCellDisplayRectangle(1, -1, false);

                UIElement cellElement = grid.DisplayLayout.UIElement.ElementFromPoint(new Point(cell.X + 3, cell.Y + 3));
                UIElement headerElement = grid.DisplayLayout.UIElement.ElementFromPoint(new Point(header.X + 3, header.Y + 3));

                // GetContext walks from the hit element to the requested type: the cell element
                // yields its row and column, while the header element has no row and gives null.
                Assert.Equal("alice", ((UltraGridRow)cellElement.GetContext(typeof(UltraGridRow), true)).Cells["Name"].Value);
                Assert.Equal("Name", ((UltraGridColumn)cellElement.GetContext(typeof(UltraGridColumn), true)).Key);
                Assert.IsType<HeaderUIElement>(headerElement);
                Assert.Null(headerElement.GetContext(typeof(UltraGridRow), true));
            }
        }

        [Fact]
        public void Combo_SettingValue_PicksTheRowAndShowsItsDisplayText()
        {
            using (Form form = new Form())
            {
                UltraCombo combo = new UltraCombo { DisplayMember = "Name", ValueMember = "Id" };
                form.Controls.Add(combo);
                combo.DataSource = People();
                UltraGridRow picked = null;
                combo.RowSelected += (s, e) => picked = e.Row;

                // Value 3 matches the row whose Id is 3, so the combo shows that row's Name,
                // "Bob", and RowSelected hands over the same row as SelectedRow.
                combo.Value = 3;

                Assert.Equal("Bob", combo.Text);
                Assert.Equal(3, combo.Value);
                Assert.Same(combo.SelectedRow, picked);
            }
        }

        [Fact]
        public void Summaries_AddUpTheColumnOverTheRows()
        {
            using (Form form = new Form())
            {
                UltraGrid grid = BoundGrid(People(), form);
                UltraGridBand band = grid.DisplayLayout.Bands[0];

                SummarySettings sum = band.Summaries.Add("S", SummaryType.Sum, band.Columns["Id"], SummaryPosition.Right);
                band.Summaries.Add("C", SummaryType.Count, band.Columns["Name"], SummaryPosition.Right);

                // The sum over ids is 1 + 2 + 3 = 6, returned as a decimal; the count over names
                // is 3. Index 0 of SummaryValues is the first summary added.
                Assert.Equal(6m, grid.Rows.SummaryValues["S"].Value);
                Assert.Equal(3, grid.Rows.SummaryValues["C"].Value);
                Assert.Same(sum, grid.Rows.SummaryValues[0].SummarySettings);
            }
        }

        [Fact]
        public void HeaderCheckBox_CancelledChange_KeepsTheCells()
        {
            using (Form form = new Form())
            {
                DataTable table = new DataTable();
                table.Columns.Add("On", typeof(bool));
                table.Rows.Add(false);
                UltraGrid grid = BoundGrid(table, form);
                UltraGridColumn column = grid.DisplayLayout.Bands[0].Columns["On"];
                // Always shows a check box in the On column's header; toggling it writes to the
                // column's cells unless BeforeHeaderCheckStateChanged cancels.
                column.Header.CheckBoxVisibility = HeaderCheckBoxVisibility.Always;
                bool cancel = true;
                grid.BeforeHeaderCheckStateChanged += (s, e) => e.Cancel = cancel;

                // The first toggle is cancelled, so the cell stays false; once cancel is cleared
                // the next toggle sets it true and the header reads Checked.
                column.Header.ToggleCheckBox(grid);
                Assert.Equal(false, table.Rows[0]["On"]);

                cancel = false;
                column.Header.ToggleCheckBox(grid);
                Assert.Equal(true, table.Rows[0]["On"]);
                Assert.Equal(System.Windows.Forms.CheckState.Checked, column.Header.CheckState);
            }
        }
    }
}
