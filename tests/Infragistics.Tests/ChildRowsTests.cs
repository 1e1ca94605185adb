/*
 * WinForms test of a grid bound to a source with a child band, used as a tree list. The
 * UltraDataSource sets each child collection's row count only when a child cell is first
 * requested, and a BeforeRowExpanded handler cancels one circuit. The test drives the grid's inner
 * DataGridView by invoking its protected mouse handlers through reflection, then checks which rows
 * expanded, the child rows' band, parent and index, the InitializeRow, DoubleClickRow, ActiveRow
 * and selection results, and that a second click collapses the row.
 */
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Infragistics.Win.UltraWinDataSource;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    /// <summary>
    /// Tests in one xUnit collection do not run in parallel, which keeps this form-creating class
    /// apart from DataSourceTests.
    /// </summary>
    [Collection("WinForms")]
    public class ChildRowsTests
    {
        /// <summary>Raises a DataGridView's protected mouse event as the user's click does.</summary>
        private static void Click(DataGridView view, string handler, int column, int row)
        {
            // A handler name containing "Double" gets a click count of 2; column -1 aims at the
            // row header.
            var args = new DataGridViewCellMouseEventArgs(column, row, 1, 1, new MouseEventArgs(MouseButtons.Left, handler.Contains("Double") ? 2 : 1, 1, 1, 0));
            // The handler is found by name and parameter type, so a misspelt name yields null and
            // fails on Invoke.
            typeof(DataGridView).GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic, null, new[] { typeof(DataGridViewCellMouseEventArgs) }, null).Invoke(view, new object[] { args });
        }

        /// <summary>
        /// As a tree list uses the grid: a child band whose rows' count is set when their first cell is asked for, a
        /// BeforeRowExpanded handler that may cancel; the user clicks a row's expansion mark, and double-clicks a child row.
        /// </summary>
        [Fact]
        public void ExpandingARowShowsItsChildRowsBeneathIt_WhichAreRowsOfTheirBandWithTheGridsEvents()
        {
            using (Form form = new Form())
            {
                UltraDataSource source = new UltraDataSource();
                source.Band.Columns.Add("Circuit", typeof(string));
                source.Band.ChildBands.Add("Orders").Columns.Add("Order", typeof(string));
                var orders = new Dictionary<string, string[]> { { "CKT-1", new[] { "WO-1", "TT-1" } }, { "CKT-2", new string[0] } };
                // Each child collection starts with one row; its true size is set on the first
                // cell request below.
                source.InitializeRowsCollection += (s, e) => { if (e.Rows.ParentRow != null) e.Rows.SetCount(1, true); };
                source.CellDataRequested += (s, e) =>
                {
                    if (e.Row.ParentRow == null) { e.Data = orders.Keys.ElementAt(e.Row.Index); return; }
                    string[] list = orders[(string)e.Row.ParentRow["Circuit"]];
                    if (e.Row.ParentCollection.Count != list.Length) e.Row.ParentCollection.SetCount(list.Length, true);
                    // Setting a smaller count can dispose the very row being asked for, which then
                    // gets null.
                    e.Data = e.Row.Disposed ? null : list[e.Row.Index];
                };
                source.Rows.SetCount(2);
                UltraGrid grid = new UltraGrid();
                form.Controls.Add(grid);
                grid.DataSource = source;
                var expanding = new List<UltraGridRow>();
                grid.BeforeRowExpanded += (s, e) =>
                {
                    expanding.Add(e.Row);
                    // CKT-2 is cancelled, so the second header click leaves it collapsed while the
                    // handler still records it.
                    e.Cancel = (string)e.Row.Cells["Circuit"].Value == "CKT-2";
                };
                var initialized = new List<string>();
                grid.InitializeRow += (s, e) => initialized.Add(e.Row.Band.Key + ":" + e.Row.Cells[0].Value);
                UltraGridRow doubleClicked = null;
                grid.DoubleClickRow += (s, e) => doubleClicked = e.Row;
                form.Show();
                Application.DoEvents();

                // A "+" header marks a collapsed row that can expand.
                Assert.Equal("+", grid.GridView.Rows[0].HeaderCell.Value);
                Click(grid.GridView, "OnRowHeaderMouseClick", -1, 0);
                Click(grid.GridView, "OnRowHeaderMouseClick", -1, 1);

                UltraGridRow circuit = grid.Rows[0];
                Assert.Equal(new[] { circuit, grid.Rows[1] }, expanding);
                Assert.True(circuit.Expanded);
                Assert.False(grid.Rows[1].Expanded);
                Assert.True(circuit.HasChild());
                RowsCollection children = circuit.ChildBands["Orders"].Rows;
                Assert.Equal(new[] { "WO-1", "TT-1" }, children.Select(r => (string)r.Cells["Order"].Value));
                Assert.Contains("Orders:TT-1", initialized);
                UltraGridRow trouble = children[1];
                Assert.Same(grid.DisplayLayout.Bands["Orders"], trouble.Band);
                Assert.Same(circuit, trouble.ParentRow);
                Assert.Same(children, trouble.ParentCollection);
                Assert.Equal(1, trouble.Index);

                // Each child row's own DataGridView comes from a non-public View property and is
                // nested inside the main view.
                DataGridView childView = trouble.GetType().GetProperty("View", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(trouble) as DataGridView;
                Assert.Same(grid.GridView, childView.Parent);
                Assert.True(childView.Visible);
                Click(childView, "OnCellMouseDown", 0, 1);
                trouble.Activate();
                trouble.Selected = true;
                // Mouse down, activation, selection and a double click on the child view must all
                // resolve to the same child row.
                typeof(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(childView, new object[] { new DataGridViewCellEventArgs(0, 1) });
                Assert.Same(trouble, doubleClicked);
                Assert.Same(trouble, grid.ActiveRow);
                Assert.Equal(new[] { trouble }, grid.Selected.Rows.Cast<UltraGridRow>());

                // A second header click collapses the row and hides the child view.
                Click(grid.GridView, "OnRowHeaderMouseClick", -1, 0);
                Assert.False(circuit.Expanded);
                Assert.False(childView.Visible);
            }
        }
    }
}
