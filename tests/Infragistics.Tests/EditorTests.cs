/*
 * Checks how cell values and editor values pass through Infragistics editors: a data filter that
 * changes only the shown text, a tooltip item set on a cell's image element, and bold markup
 * applied to a selected word. The class runs in the WinForms collection, so it shares the display
 * fixture set up for that collection.
 */
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Xunit;

namespace Infragistics.Tests
{
    [Collection("WinForms")]
    public class EditorTests
    {
        /// <summary>
        /// Handles only the editor-to-display direction, returning one asterisk per character; for
        /// any other direction it returns null and leaves Handled false, and the test expects the
        /// stored value to stay as it was.
        /// </summary>
        private sealed class Masking : IEditorDataFilter
        {
            public object Convert(EditorDataFilterConvertArgs args)
            {
                if (args.Direction != ConversionDirection.EditorToDisplay) return null;
                args.Handled = true;
                return new string('*', args.Value.ToString().Length);
            }
        }

        /// <summary>
        /// Overwrites the default info's text and returns that same object, so a tooltip resolved
        /// through this item reads "tip".
        /// </summary>
        private sealed class Tip : IToolTipItem
        {
            public ToolTipInfo GetToolTipInfo(Point mousePosition, UIElement element, UIElement previousToolTipElement, ToolTipInfo toolTipInfoDefault)
            {
                toolTipInfoDefault.ToolTipText = "tip";
                return toolTipInfoDefault;
            }
        }

        /// <summary>
        /// Builds a one-column, one-row table holding "secret" and binds it to a grid docked in the
        /// given form.
        /// </summary>
        private static UltraGrid Grid(Form form)
        {
            DataTable table = new DataTable();
            table.Columns.Add("Pwd");
            table.Rows.Add("secret");
            UltraGrid grid = new UltraGrid { Dock = DockStyle.Fill };
            form.Controls.Add(grid);
            grid.DataSource = table;
            return grid;
        }

        [Fact]
        public void ColumnEditorDataFilter_GivesTheShownText_OnlyWhereHandled()
        {
            using (Form form = new Form())
            {
                UltraGrid grid = Grid(form);
                UltraGridColumn column = grid.DisplayLayout.Bands[0].Columns["Pwd"];

                column.Editor = new EditorWithText { DataFilter = new Masking() };

                UltraGridCell cell = grid.Rows[0].Cells["Pwd"];
                // "secret" has six characters, so the shown text is six asterisks while the cell's
                // Value and the resolved editor's Value keep the raw string.
                Assert.Equal("******", cell.Text);
                Assert.Equal("secret", cell.Value);
                Assert.Same(column.Editor, cell.EditorResolved);
                Assert.Equal("secret", cell.EditorResolved.Value);
            }
        }

        [Fact]
        public void ToolTipItem_OnACellImage_GivesTheCellsToolTip()
        {
            using (Form form = new Form { Size = new Size(300, 200) })
            using (Bitmap image = new Bitmap(4, 4))
            {
                UltraGrid grid = Grid(form);
                form.Show();
                UltraGridCell cell = grid.Rows[0].Cells["Pwd"];
                cell.Appearance.Image = image;
                // The rectangle is relative to the grid view, so the view's Left and Top are added
                // to reach grid coordinates; aiming at the middle keeps the point inside the cell,
                // where the image element is expected.
                Rectangle r = grid.GridView.GetCellDisplayRectangle(cell.Column.GridColumn.Index, 0, false);

                UIElement element = grid.DisplayLayout.UIElement.ElementFromPoint(new Point(r.X + grid.GridView.Left + r.Width / 2, r.Y + grid.GridView.Top + r.Height / 2));
                ((ImageUIElement)element).ToolTipItem = new Tip();

                Assert.Equal("tip", cell.ToolTipText);
            }
        }

        [Fact]
        public void FormattedTextEditor_BoldWrapsTheSelectionInTheMarkup()
        {
            Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor editor = new Infragistics.Win.FormattedLinkLabel.UltraFormattedTextEditor { Value = "say hi" };
            TextBox box = (TextBox)editor.Controls[0];
            // Start 4 and length 2 select the word "hi" in "say hi".
            box.Select(4, 2);

            Assert.True(editor.PerformAction(Infragistics.Win.FormattedLinkLabel.FormattedLinkEditorAction.Bold, false, false));

            Assert.Equal("say <b>hi</b>", editor.Value);
            // Selecting the whole markup string and reading the selection as a string with true
            // gives the text without the b tags.
            box.Select(0, editor.Value.ToString().Length);
            Assert.Equal("say hi", editor.EditInfo.GetSelectedValueAsString(true));
        }
    }
}
