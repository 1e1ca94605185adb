// Stands in for C1.Win.C1FlexGrid (ComponentOne's FlexGrid) over a DataGridView. Row 0 is the
// fixed header row and column 0 the fixed row-header column, so grid row r / column c show data
// row r-1 / column c-1.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public enum AllowDraggingEnum { None, Columns, Rows, Both }
    public enum AllowFreezingEnum { None, Columns, Rows, Both }
    public enum AllowMergingEnum { None, Free, RestrictRows, RestrictCols, RestrictAll, FixedOnly, Spill, Nodes, Custom }
    public enum AllowResizingEnum { None, Columns, Rows, Both, ColumnsUniform, RowsUniform, BothUniform }
    public enum AllowSortingEnum { None, SingleColumn, MultiColumn }
    public enum DrawModeEnum { Normal, OwnerDraw }

    [Flags]
    public enum DrawCellFlags { Background = 1, Border = 2, Content = 4, All = 7 }

    /// <summary>A rectangle of cells by grid row and column.</summary>
    public struct CellRange
    {
        public int r1, c1, r2, c2;
        public CellRange(int row1, int col1, int row2, int col2) { r1 = row1; c1 = col1; r2 = row2; c2 = col2; }
        public int TopRow { get { return Math.Min(r1, r2); } }
        public int BottomRow { get { return Math.Max(r1, r2); } }
        public int LeftCol { get { return Math.Min(c1, c2); } }
        public int RightCol { get { return Math.Max(c1, c2); } }
        public bool IsValid { get { return r1 >= 0 && c1 >= 0 && r2 >= 0 && c2 >= 0; } }
    }

    /// <summary>A named cell style: font, colours and word wrap.</summary>
    public class CellStyle
    {
        internal CellStyle(string name) { Name = name; }
        public string Name { get; }
        public Font Font { get; set; }
        public Color BackColor { get; set; } = Color.Empty;
        public Color ForeColor { get; set; } = Color.Empty;
        public bool WordWrap { get; set; }

        internal void CopyFrom(CellStyle other)
        {
            if (other == null) return;
            Font = other.Font; BackColor = other.BackColor; ForeColor = other.ForeColor; WordWrap = other.WordWrap;
        }

        internal void ApplyTo(DataGridViewCellStyle style)
        {
            if (Font != null) style.Font = Font;
            if (!BackColor.IsEmpty) style.BackColor = BackColor;
            if (!ForeColor.IsEmpty) style.ForeColor = ForeColor;
            style.WrapMode = WordWrap ? DataGridViewTriState.True : DataGridViewTriState.False;
        }
    }

    /// <summary>The grid's styles; "Normal" and "Fixed" always exist.</summary>
    public class CellStyleCollection
    {
        private readonly Dictionary<string, CellStyle> styles = new Dictionary<string, CellStyle>(StringComparer.OrdinalIgnoreCase);

        /// <summary>
        /// Only Normal and Fixed are built in, whereas the real grid also has built-in styles such
        /// as Alternate, Highlight and Focus.
        /// </summary>
        public CellStyleCollection() { Ensure("Normal"); Ensure("Fixed"); }

        /// <summary>Reads styles written as Name{Key:Value;...} entries (Font, BackColor, ForeColor, WordWrap).</summary>
        public CellStyleCollection(string definition) : this()
        {
            if (string.IsNullOrEmpty(definition)) return;
            foreach (string entry in definition.Split('}'))
            {
                int brace = entry.IndexOf('{');
                if (brace <= 0) continue;
                CellStyle style = Ensure(entry.Substring(0, brace).Trim());
                foreach (string setting in entry.Substring(brace + 1).Split(';'))
                {
                    int colon = setting.IndexOf(':');
                    if (colon <= 0) continue;
                    string key = setting.Substring(0, colon).Trim(), value = setting.Substring(colon + 1).Trim();
                    try
                    {
                        switch (key.ToLowerInvariant())
                        {
                            case "font": style.Font = (Font)new FontConverter().ConvertFromInvariantString(value); break;
                            case "backcolor": style.BackColor = (Color)new ColorConverter().ConvertFromInvariantString(value); break;
                            case "forecolor": style.ForeColor = (Color)new ColorConverter().ConvertFromInvariantString(value); break;
                            case "wordwrap": style.WordWrap = bool.Parse(value); break;
                        }
                    }
                    catch (Exception ex) when (ex is FormatException || ex is ArgumentException || ex is NotSupportedException) { }
                }
            }
        }

        private CellStyle Ensure(string name)
        {
            CellStyle style;
            if (!styles.TryGetValue(name, out style)) styles[name] = style = new CellStyle(name);
            return style;
        }

        public CellStyle this[string name] { get { CellStyle s; return styles.TryGetValue(name, out s) ? s : null; } }
        public CellStyle Normal { get { return styles["Normal"]; } }
        public CellStyle Fixed { get { return styles["Fixed"]; } }
        public int Count { get { return styles.Count; } }

        /// <summary>Adds a style named name with the settings of basedOn.</summary>
        public CellStyle Add(string name, CellStyle basedOn)
        {
            if (styles.ContainsKey(name)) throw new ArgumentException("A style named " + name + " already exists.", nameof(name));
            CellStyle style = new CellStyle(name);
            style.CopyFrom(basedOn);
            styles[name] = style;
            return style;
        }

        public CellStyle Add(string name) { return Add(name, null); }
    }

    /// <summary>A grid row (0 is the fixed header row).</summary>
    public class Row
    {
        private readonly C1FlexGrid grid;
        internal Row(C1FlexGrid grid, int index) { this.grid = grid; Index = index; }
        public int Index { get; }
        public int Height
        {
            get { return Index < grid.Rows.Fixed ? grid.View.ColumnHeadersHeight : grid.View.Rows[Index - grid.Rows.Fixed].Height; }
            // Values below 2 become 2 (4 for the header row), so -1 gives a 2-pixel row, while the
            // real grid takes -1 to mean the default height from Rows.DefaultSize.
            set
            {
                if (Index < grid.Rows.Fixed) { grid.View.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing; grid.View.ColumnHeadersHeight = Math.Max(4, value); }
                else grid.View.Rows[Index - grid.Rows.Fixed].Height = Math.Max(2, value);
            }
        }
        public bool Visible
        {
            get { return Index < grid.Rows.Fixed ? grid.View.ColumnHeadersVisible : grid.View.Rows[Index - grid.Rows.Fixed].Visible; }
            set { if (Index < grid.Rows.Fixed) grid.View.ColumnHeadersVisible = value; else grid.View.Rows[Index - grid.Rows.Fixed].Visible = value; }
        }
        public object DataSource { get { return Index < grid.Rows.Fixed ? null : grid.View.Rows[Index - grid.Rows.Fixed].DataBoundItem; } }
    }

    public class RowCollection
    {
        private readonly C1FlexGrid grid;
        internal RowCollection(C1FlexGrid grid) { this.grid = grid; }
        /// <summary>
        /// Always 1 with no setter, unlike the real grid, where Rows.Fixed and Cols.Fixed can be
        /// set, for example to 0 to drop the header row.
        /// </summary>
        public int Fixed { get { return 1; } }
        public int Count { get { return grid.View.Rows.Cast<DataGridViewRow>().Count(r => !r.IsNewRow) + Fixed; } }
        public int DefaultSize { get { return grid.View.RowTemplate.Height; } set { grid.View.RowTemplate.Height = value; } }
        public Row this[int index]
        {
            get
            {
                if (index < 0 || index >= Count) throw new ArgumentOutOfRangeException(nameof(index));
                return new Row(grid, index);
            }
        }
    }

    /// <summary>A grid column (0 is the fixed row-header column).</summary>
    public class Column
    {
        private readonly C1FlexGrid grid;
        internal Column(C1FlexGrid grid, int index) { this.grid = grid; Index = index; }
        public int Index { get; }
        private DataGridViewColumn GridColumn { get { return Index < grid.Cols.Fixed ? null : grid.View.Columns[Index - grid.Cols.Fixed]; } }
        public string Name { get { return GridColumn == null ? string.Empty : (string.IsNullOrEmpty(GridColumn.DataPropertyName) ? GridColumn.Name : GridColumn.DataPropertyName); } }
        public string Caption { get { return GridColumn?.HeaderText ?? string.Empty; } set { if (GridColumn != null) GridColumn.HeaderText = value; } }
        public int Width
        {
            get { return GridColumn?.Width ?? grid.View.RowHeadersWidth; }
            // Here -1 gives a 2-pixel column (4 for the row-header column), whereas the real grid
            // reads -1 as the default width.
            set { if (GridColumn != null) GridColumn.Width = Math.Max(2, value); else { grid.View.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing; grid.View.RowHeadersWidth = Math.Max(4, value); } }
        }
        public bool Visible
        {
            get { return GridColumn?.Visible ?? grid.View.RowHeadersVisible; }
            set { if (GridColumn != null) GridColumn.Visible = value; else grid.View.RowHeadersVisible = value; }
        }
        /// <summary>The index of the bound table column, -1 when the column is bound to none.</summary>
        public int DataIndex
        {
            get
            {
                var table = (ListBindingHelper.GetList(grid.DataSource, grid.DataMember) as System.Data.DataView)?.Table;
                return table == null || GridColumn == null ? -1 : table.Columns.IndexOf(GridColumn.DataPropertyName);
            }
        }
    }

    public class ColumnCollection
    {
        private readonly C1FlexGrid grid;
        internal ColumnCollection(C1FlexGrid grid) { this.grid = grid; }
        public int Fixed { get { return 1; } }
        public int Count { get { return grid.View.Columns.Count + Fixed; } }
        public Column this[int index]
        {
            get
            {
                if (index < 0 || index >= Count) throw new ArgumentOutOfRangeException(nameof(index));
                return new Column(grid, index);
            }
        }
        public Column this[string name]
        {
            get
            {
                int index = IndexOf(name);
                if (index < 0) throw new ArgumentException("No column named " + name, nameof(name));
                return new Column(grid, index);
            }
        }
        public int IndexOf(string name)
        {
            for (int i = 0; i < grid.View.Columns.Count; i++)
            {
                DataGridViewColumn c = grid.View.Columns[i];
                if (string.Equals(c.DataPropertyName, name, StringComparison.OrdinalIgnoreCase) || string.Equals(c.Name, name, StringComparison.OrdinalIgnoreCase)) return i + Fixed;
            }
            return -1;
        }
        public bool Contains(string name) { return IndexOf(name) >= 0; }
    }

    /// <summary>Outline settings of the grid.</summary>
    public class GridTree
    {
        /// <summary>
        /// Tree settings are only stored, and this stub draws no outline, whereas the real grid
        /// draws tree lines and node images in the column that Tree.Column gives.
        /// </summary>
        public Color LineColor { get; set; } = Color.Gray;
        public Image NodeImageCollapsed { get; set; }
        public Image NodeImageExpanded { get; set; }
        public int Column { get; set; } = -1;
    }

    public class RowColEventArgs : EventArgs
    {
        public RowColEventArgs(int row, int col) { Row = row; Col = col; }
        public int Row { get; }
        public int Col { get; }
        public bool Cancel { get; set; }
    }

    public delegate void RowColEventHandler(object sender, RowColEventArgs e);

    /// <summary>Drawing of one cell: the handler draws over or instead of the default painting.</summary>
    public class OwnerDrawCellEventArgs : EventArgs
    {
        private readonly DataGridViewCellPaintingEventArgs paint;
        internal OwnerDrawCellEventArgs(DataGridViewCellPaintingEventArgs paint, int row, int col, CellStyle style)
        {
            this.paint = paint; Row = row; Col = col; Style = style;
        }
        public int Row { get; }
        public int Col { get; }
        public Graphics Graphics { get { return paint.Graphics; } }
        public Rectangle Bounds { get { return paint.CellBounds; } }
        /// <summary>
        /// Setting Style here changes nothing that DrawCell paints, since DrawCell paints with the
        /// DataGridView cell style; in the real grid a new Style changes how the cell is drawn.
        /// </summary>
        public CellStyle Style { get; set; }
        public string Text { get { return Convert.ToString(paint.FormattedValue); } }
        public bool Handled { get { return paint.Handled; } set { paint.Handled = value; } }

        /// <summary>Paints the whole cell now.</summary>
        public void DrawCell() { DrawCell(DrawCellFlags.All); }

        /// <summary>Paints the given parts of the cell now.</summary>
        public void DrawCell(DrawCellFlags flags)
        {
            DataGridViewPaintParts parts = DataGridViewPaintParts.None;
            if ((flags & DrawCellFlags.Background) != 0) parts |= DataGridViewPaintParts.Background | DataGridViewPaintParts.SelectionBackground;
            if ((flags & DrawCellFlags.Border) != 0) parts |= DataGridViewPaintParts.Border;
            if ((flags & DrawCellFlags.Content) != 0) parts |= DataGridViewPaintParts.ContentBackground | DataGridViewPaintParts.ContentForeground | DataGridViewPaintParts.ErrorIcon;
            paint.Paint(paint.ClipBounds, parts);
            paint.Handled = true;
        }
    }

    public delegate void OwnerDrawCellEventHandler(object sender, OwnerDrawCellEventArgs e);

    /// <summary>The FlexGrid: a DataGridView bound to the data source, with a fixed header row and column.</summary>
    public class C1FlexGrid : UserControl, ISupportInitialize
    {
        private readonly DataGridView view;
        private readonly Dictionary<Tuple<int, int>, CellStyle> cellStyles = new Dictionary<Tuple<int, int>, CellStyle>();
        private CellStyleCollection styles = new CellStyleCollection();
        private object dataSource;
        private string dataMember = string.Empty;
        private bool redraw = true;
        private AllowResizingEnum allowResizing = AllowResizingEnum.Columns;
        private AllowSortingEnum allowSorting = AllowSortingEnum.SingleColumn;
        private Point lastMouse = new Point(-1, -1);

        public C1FlexGrid()
        {
            view = new DataGridView
            {
                Dock = DockStyle.Fill,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                SelectionMode = DataGridViewSelectionMode.CellSelect,
                RowHeadersWidth = 22,
                BackgroundColor = SystemColors.Window,
            };
            Rows = new RowCollection(this);
            Cols = new ColumnCollection(this);
            Controls.Add(view);
            view.CellPainting += View_CellPainting;
            view.CellFormatting += View_CellFormatting;
            view.CellEndEdit += (s, e) => AfterEdit?.Invoke(this, new RowColEventArgs(e.RowIndex + Rows.Fixed, e.ColumnIndex + Cols.Fixed));
            view.ColumnWidthChanged += (s, e) => AfterResizeColumn?.Invoke(this, new RowColEventArgs(-1, e.Column.Index + Cols.Fixed));
            view.RowHeightChanged += (s, e) => AfterResizeRow?.Invoke(this, new RowColEventArgs(e.Row.Index + Rows.Fixed, -1));
            view.SelectionChanged += (s, e) => SelChange?.Invoke(this, EventArgs.Empty);
            view.DataBindingComplete += (s, e) => ApplySorting();
            view.MouseMove += (s, e) => { lastMouse = e.Location; OnMouseMove(e); };
            view.MouseDown += (s, e) => { lastMouse = e.Location; OnMouseDown(e); };
            view.MouseUp += (s, e) => { lastMouse = e.Location; OnMouseUp(e); };
            view.MouseClick += (s, e) => OnMouseClick(e);
            view.MouseDoubleClick += (s, e) => OnMouseDoubleClick(e);
            view.KeyDown += (s, e) => OnKeyDown(e);
        }

        internal DataGridView View { get { return view; } }

        public event RowColEventHandler AfterEdit;
        public event RowColEventHandler AfterResizeColumn;
        public event RowColEventHandler AfterResizeRow;
        public event EventHandler SelChange;
        public event OwnerDrawCellEventHandler OwnerDrawCell;

        public RowCollection Rows { get; }
        public ColumnCollection Cols { get; }
        public GridTree Tree { get; } = new GridTree();
        public CellStyleCollection Styles { get { return styles; } set { styles = value ?? new CellStyleCollection(); view.Invalidate(); } }
        public string ColumnInfo { get; set; }
        public DrawModeEnum DrawMode { get; set; }
        /// <summary>
        /// The getter gives Columns even after Both is set, and Rows alone turns dragging off,
        /// while the real grid returns the value that was set and can drag rows.
        /// </summary>
        public AllowDraggingEnum AllowDragging { get { return view.AllowUserToOrderColumns ? AllowDraggingEnum.Columns : AllowDraggingEnum.None; } set { view.AllowUserToOrderColumns = value == AllowDraggingEnum.Columns || value == AllowDraggingEnum.Both; } }
        /// <summary>
        /// AllowFreezing and AllowMerging are only stored here; the real grid lets users freeze
        /// rows or columns and merges cells by them.
        /// </summary>
        public AllowFreezingEnum AllowFreezing { get; set; }
        public AllowMergingEnum AllowMerging { get; set; }
        public AllowResizingEnum AllowResizing
        {
            get { return allowResizing; }
            set
            {
                allowResizing = value;
                // The uniform values act like their plain ones here; for them the real grid
                // resizes all rows or columns together.
                view.AllowUserToResizeColumns = value != AllowResizingEnum.None && value != AllowResizingEnum.Rows && value != AllowResizingEnum.RowsUniform;
                view.AllowUserToResizeRows = value == AllowResizingEnum.Rows || value == AllowResizingEnum.Both || value == AllowResizingEnum.RowsUniform || value == AllowResizingEnum.BothUniform;
            }
        }
        public AllowSortingEnum AllowSorting { get { return allowSorting; } set { allowSorting = value; ApplySorting(); } }

        private void ApplySorting()
        {
            // MultiColumn sorts like SingleColumn here, by one column through the DataGridView,
            // whereas the real grid can sort by several columns.
            foreach (DataGridViewColumn c in view.Columns)
                c.SortMode = allowSorting == AllowSortingEnum.None ? DataGridViewColumnSortMode.NotSortable : DataGridViewColumnSortMode.Automatic;
        }

        public object DataSource
        {
            get { return dataSource; }
            set { dataSource = value; Bind(); }
        }

        public string DataMember
        {
            get { return dataMember; }
            set { dataMember = value ?? string.Empty; Bind(); }
        }

        private void Bind()
        {
            if (view.BindingContext == null && BindingContext == null) view.BindingContext = new BindingContext();
            cellStyles.Clear();
            view.DataSource = null;
            view.DataMember = dataMember;
            try { view.DataSource = dataSource; }
            catch (ArgumentException) { view.DataMember = string.Empty; view.DataSource = dataSource; }
            ApplySorting();
        }

        /// <summary>The value of a cell (data cells from 1,1).</summary>
        public object this[int row, int col]
        {
            get
            {
                if (row < Rows.Fixed) return col < Cols.Fixed ? null : view.Columns[col - Cols.Fixed].HeaderText;
                if (col < Cols.Fixed) return null;
                return view.Rows[row - Rows.Fixed].Cells[col - Cols.Fixed].Value;
            }
            set
            {
                // Writes to the fixed column 0 are dropped and reads there give null, while the
                // real grid keeps text in fixed cells like any other.
                if (row < Rows.Fixed) { if (col >= Cols.Fixed) view.Columns[col - Cols.Fixed].HeaderText = Convert.ToString(value); return; }
                if (col < Cols.Fixed) return;
                view.Rows[row - Rows.Fixed].Cells[col - Cols.Fixed].Value = value;
            }
        }

        public bool Redraw
        {
            get { return redraw; }
            set { redraw = value; if (value) { view.ResumeLayout(); view.Invalidate(); } else view.SuspendLayout(); }
        }

        /// <summary>The control editing the current cell, or null.</summary>
        public Control Editor { get { return view.EditingControl; } }

        /// <summary>Commits the edit in progress; false when the value can't be committed.</summary>
        public bool FinishEditing() { return !view.IsCurrentCellInEditMode || view.EndEdit(); }

        public int MouseRow { get { DataGridView.HitTestInfo hit = view.HitTest(lastMouse.X, lastMouse.Y); return hit.RowIndex < 0 ? (hit.Type == DataGridViewHitTestType.ColumnHeader ? 0 : -1) : hit.RowIndex + Rows.Fixed; } }
        public int MouseCol { get { DataGridView.HitTestInfo hit = view.HitTest(lastMouse.X, lastMouse.Y); return hit.ColumnIndex < 0 ? (hit.Type == DataGridViewHitTestType.RowHeader ? 0 : -1) : hit.ColumnIndex + Cols.Fixed; } }

        /// <summary>The selected range of cells (the current cell when nothing is selected).</summary>
        public CellRange Selection
        {
            // The range is always ordered top-left to bottom-right and spans all selected cells,
            // so the cursor's corner is lost, whereas the real grid's Selection starts at the
            // cursor cell.
            get
            {
                List<DataGridViewCell> cells = view.SelectedCells.Cast<DataGridViewCell>().ToList();
                if (cells.Count == 0)
                {
                    DataGridViewCell current = view.CurrentCell;
                    if (current == null) return new CellRange(-1, -1, -1, -1);
                    cells.Add(current);
                }
                return new CellRange(cells.Min(c => c.RowIndex) + Rows.Fixed, cells.Min(c => c.ColumnIndex) + Cols.Fixed, cells.Max(c => c.RowIndex) + Rows.Fixed, cells.Max(c => c.ColumnIndex) + Cols.Fixed);
            }
        }

        /// <summary>Selects the cells from (row1, col1) to (row2, col2).</summary>
        public void Select(int row1, int col1, int row2, int col2)
        {
            CellRange range = new CellRange(row1, col1, row2, col2);
            view.ClearSelection();
            int top = Math.Max(range.TopRow, Rows.Fixed) - Rows.Fixed, bottom = Math.Min(range.BottomRow, Rows.Count - 1) - Rows.Fixed;
            int left = Math.Max(range.LeftCol, Cols.Fixed) - Cols.Fixed, right = Math.Min(range.RightCol, Cols.Count - 1) - Cols.Fixed;
            if (top > bottom || left > right) return;
            if (view.Rows[top].Cells[left].Visible) view.CurrentCell = view.Rows[top].Cells[left];
            for (int r = top; r <= bottom; r++)
                for (int c = left; c <= right; c++) view.Rows[r].Cells[c].Selected = true;
        }

        public void Select(int row, int col) { Select(row, col, row, col); }

        public CellStyle GetCellStyle(int row, int col)
        {
            CellStyle style;
            return cellStyles.TryGetValue(Tuple.Create(row, col), out style) ? style : null;
        }

        /// <summary>The style the cell is shown with: its own, else Fixed for fixed cells, else Normal.</summary>
        public CellStyle GetCellStyleDisplay(int row, int col)
        {
            // Only the cell's own style, Fixed and Normal are considered, whereas the real grid
            // also applies row and column styles and built-in styles such as Alternate.
            return GetCellStyle(row, col) ?? (row < Rows.Fixed || col < Cols.Fixed ? styles.Fixed : styles.Normal);
        }

        public void SetCellStyle(int row, int col, CellStyle style)
        {
            Tuple<int, int> key = Tuple.Create(row, col);
            if (style == null) cellStyles.Remove(key); else cellStyles[key] = style;
            if (row >= Rows.Fixed && col >= Cols.Fixed && row < Rows.Count && col < Cols.Count) view.InvalidateCell(col - Cols.Fixed, row - Rows.Fixed);
        }

        private void View_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0) return;
            GetCellStyleDisplay(e.RowIndex + Rows.Fixed, e.ColumnIndex + Cols.Fixed).ApplyTo(e.CellStyle);
        }

        private void View_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            if (!redraw) { e.Handled = true; return; }
            if (DrawMode != DrawModeEnum.OwnerDraw || OwnerDrawCell == null) return;
            int row = e.RowIndex + Rows.Fixed, col = e.ColumnIndex + Cols.Fixed;
            OwnerDrawCell(this, new OwnerDrawCellEventArgs(e, row, col, GetCellStyleDisplay(row, col)));
        }

        public void BeginInit() { }
        public void EndInit() { ApplySorting(); }
    }
}
