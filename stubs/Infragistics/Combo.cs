// Stands in for Infragistics.Win.UltraWinGrid.UltraCombo (Infragistics' grid drop-down combo): a
// text box with a drop-down button that shows the bound rows in an UltraGrid; picking a row
// selects it and shows its DisplayMember.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Win.UltraWinGrid
{
    public enum UltraComboStyle { DropDown, DropDownList }

    public class RowSelectedEventArgs : EventArgs
    {
        public RowSelectedEventArgs(UltraGridRow row) { Row = row; }
        public UltraGridRow Row { get; }
    }

    public delegate void RowSelectedEventHandler(object sender, RowSelectedEventArgs e);

    public class CheckedListSettings
    {
        /// <summary>
        /// CheckStateMember is never read in this stub, so the drop-down shows no check boxes and
        /// only one row can be picked; UltraCombo uses it to let several rows be checked.
        /// </summary>
        public string CheckStateMember { get; set; }
    }

    public partial class UltraCombo : EditorControlBase
    {
        private readonly TextBox text = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle };
        private readonly Button dropButton = new Button { Dock = DockStyle.Right, Width = 18, Text = "▾", FlatStyle = FlatStyle.Flat, TabStop = false };
        private readonly UltraGrid grid = new UltraGrid { Size = new Size(300, 160) };
        private UltraGridRow selectedRow;
        private UltraComboStyle dropDownStyle;

        public UltraCombo()
        {
            Controls.Add(dropButton);
            Host(text);
            grid.DisplayLayout.Override.CellClickAction = CellClickAction.RowSelect;
            grid.DisplayLayout.Override.SelectTypeRow = SelectType.Single;
            grid.InitializeLayout += (s, e) => InitializeLayout?.Invoke(this, e);
            grid.MouseEnterElement += (s, e) => MouseEnterElement?.Invoke(this, e);
            grid.MouseLeaveElement += (s, e) => MouseLeaveElement?.Invoke(this, e);
            grid.DoubleClickRow += (s, e) => { SelectedRow = e.Row; CloseUp(); };
            grid.KeyDown += (s, e) => { if (e.KeyCode == Keys.Enter) { SelectedRow = grid.ActiveRow; CloseUp(); } else if (e.KeyCode == Keys.Escape) CloseUp(); };
            grid.GridView.CellClick += (s, e) => { if (e.RowIndex >= 0) { SelectedRow = grid.ActiveRow; CloseUp(); } };
            dropButton.Click += (s, e) => { if (IsDroppedDown) CloseUp(); else DropDown(); };
            text.TextChanged += (s, e) => OnValueChanged(e);
        }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event RowSelectedEventHandler RowSelected;
        public event UIElementEventHandler MouseEnterElement;
        public event UIElementEventHandler MouseLeaveElement;

        public UltraGridLayout DisplayLayout { get { return grid.DisplayLayout; } }
        public RowsCollection Rows { get { return grid.Rows; } }
        public string DisplayMember { get; set; }
        public string ValueMember { get; set; }
        public int MaxDropDownItems { get; set; } = 8;
        public CheckedListSettings CheckedListSettings { get; } = new CheckedListSettings();

        public UltraComboStyle DropDownStyle
        {
            get { return dropDownStyle; }
            set { dropDownStyle = value; text.ReadOnly = value == UltraComboStyle.DropDownList; }
        }

        public object DataSource
        {
            get { return grid.DataSource; }
            set { grid.DataSource = value; SelectedRow = null; }
        }

        public string DataMember { get { return grid.DataMember; } set { grid.DataMember = value; } }

        /// <summary>Binds the rows again from the data source.</summary>
        public void DataBind() { grid.SetDataBinding(grid.DataSource, grid.DataMember); }

        /// <summary>The picked row; picking shows its display text and raises RowSelected.</summary>
        public UltraGridRow SelectedRow
        {
            get { return selectedRow; }
            set
            {
                selectedRow = value;
                // With no DisplayMember the first column is shown (a list of strings: the string).
                string shown = !string.IsNullOrEmpty(DisplayMember) ? DisplayMember : value?.Band.Columns.Count > 0 ? value.Band.Columns[0].Key : null;
                text.Text = value == null || shown == null || !value.Cells.Exists(shown) ? (value == null ? string.Empty : text.Text) : Convert.ToString(value.Cells[shown].Value);
                RowSelected?.Invoke(this, new RowSelectedEventArgs(value));
            }
        }

        /// <summary>The ValueMember of the picked row; setting it picks the row with that value.</summary>
        public object Value
        {
            get
            {
                if (selectedRow != null && !string.IsNullOrEmpty(ValueMember) && selectedRow.Cells.Exists(ValueMember)) return selectedRow.Cells[ValueMember].Value;
                return dropDownStyle == UltraComboStyle.DropDown && text.Text.Length > 0 ? text.Text : null;
            }
            set
            {
                UltraGridRow row = value == null || string.IsNullOrEmpty(ValueMember) ? null
                    : grid.Rows.FirstOrDefault(r => r.Cells.Exists(ValueMember) && Equals(Convert.ToString(r.Cells[ValueMember].Value), Convert.ToString(value)));
                if (row == null && dropDownStyle == UltraComboStyle.DropDown) { selectedRow = null; text.Text = value == null ? string.Empty : Convert.ToString(value); return; }
                SelectedRow = row;
            }
        }

        public bool IsDroppedDown { get { return DropDownManager.IsDroppedDown(this); } }

        public void DropDown()
        {
            Rectangle screen = RectangleToScreen(ClientRectangle);
            int height = Math.Min(Math.Max(1, grid.Rows.Count), MaxDropDownItems) * (grid.GridView.RowTemplate.Height + 1) + grid.GridView.ColumnHeadersHeight + 4;
            Size size = new Size(Math.Max(Width, 200), height);
            grid.Size = size;
            DropDownManager.DropDown(this, grid, this, null, screen, size, new Point(screen.Left, screen.Bottom), true);
        }

        public void CloseUp() { DropDownManager.CloseDropDown(this); }
    }
}
