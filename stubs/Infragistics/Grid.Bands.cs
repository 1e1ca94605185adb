// Stands in for the hierarchical display of Infragistics.Win.UltraWinGrid.UltraGrid (Infragistics' data grid):
// the rows of the child bands of an UltraDataSource bound to the grid, shown beneath their parent row. A row
// whose band has child bands (its data row holds rows of them) shows an expansion mark, "+" or "-", in its row
// selector; clicking it expands the row (BeforeRowExpanded first: a handler may add the child bands, and its
// Cancel keeps the row collapsed) or collapses it, as setting the row's Expanded does. Below an expanded row,
// each of its child bands is shown by a DataGridView of its own (the band's columns and header, the rows of the
// parent's data row in that band, read from the data source as the grid asks for them), placed in the space the
// row leaves below its cells; those rows may be expanded in turn. A child row is an UltraGridRow of its band,
// with its parent row, its cells, and the grid's row events (InitializeRow, cell updates, clicks and double
// clicks, activation, selection, mouse and keys), so that it is the grid's ActiveRow and among its selected rows
// when the user is on it. Grids with one band show as before.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinDataSource;

namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGrid
    {
        private readonly Dictionary<IList, ChildRowsView> childViews = new Dictionary<IList, ChildRowsView>();
        private readonly HashSet<object> expandedItems = new HashSet<object>();
        private DataGridView activeView;
        private DataGridViewRow lastActiveChildRow;
        private bool layingOut, layoutPosted, clearingSelection;

        /// <summary>The rows of one child band under one parent row, and the DataGridView that shows them below it.</summary>
        internal sealed class ChildRowsView
        {
            private readonly UltraGrid owner;

            internal ChildRowsView(UltraGrid owner, DataGridView parentView, object parentItem, UltraGridBand band, IList list)
            {
                this.owner = owner;
                ParentView = parentView;
                ParentItem = parentItem;
                Band = band;
                List = list;
                Rows = new RowsCollection(owner, this);
            }

            internal DataGridView ParentView { get; }
            internal object ParentItem { get; }
            internal UltraGridBand Band { get; }
            internal IList List { get; }
            internal DataGridView View { get; private set; }
            internal RowsCollection Rows { get; }
            /// <summary>While the view binds (its own handlers raise no grid events).</summary>
            internal bool Binding { get; set; }
            internal bool Shown { get; set; }

            internal DataGridViewRow ParentGridRow
            {
                get { return ParentView.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => !r.IsNewRow && r.DataBoundItem == ParentItem); }
            }

            internal UltraGridRow ParentRow { get { return owner.WrapRow(ParentGridRow); } }

            internal CurrencyManager CurrencyManager { get { return View.BindingContext?[List] as CurrencyManager; } }

            internal bool CommitCurrentRow()
            {
                CurrencyManager?.EndCurrentEdit();
                return true;
            }

            /// <summary>The column of the view that shows a column of the band (an unbound column is added for a column the data lacks).</summary>
            internal DataGridViewColumn ColumnOf(UltraGridColumn column)
            {
                DataGridViewColumn gridColumn = column.ColumnIn(View);
                if (gridColumn != null) return gridColumn;
                // The view generates its bound columns as it binds (under Mono, after the data source is set).
                gridColumn = View.Columns.Cast<DataGridViewColumn>().FirstOrDefault(c => c.Tag == null && string.Equals(string.IsNullOrEmpty(c.DataPropertyName) ? c.Name : c.DataPropertyName, column.Key, StringComparison.OrdinalIgnoreCase));
                if (gridColumn != null) { ApplySettings(); return gridColumn; }
                gridColumn = new DataGridViewTextBoxColumn { Name = column.Key, HeaderText = column.Header.Caption };
                Binding = true;
                try { View.Columns.Add(gridColumn); }
                finally { Binding = false; }
                column.ApplyTo(gridColumn);
                return gridColumn;
            }

            /// <summary>Makes the view, below the parent row's cells, and binds it to the rows.</summary>
            internal void Bind()
            {
                DataGridView top = owner.GridView;
                View = new BoundGridView
                {
                    Tag = this,
                    Visible = false,
                    AllowUserToAddRows = false,
                    AllowUserToDeleteRows = false,
                    AllowUserToResizeRows = false,
                    RowHeadersWidth = top.RowHeadersWidth,
                    BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle,
                    BackgroundColor = top.BackgroundColor,
                    BindingContext = new BindingContext(),
                    AutoGenerateColumns = true,
                };
                ParentView.Controls.Add(View);
                // The grid asks its data source for the rows it shows: the first cell asked for loads them (a source
                // that loads on demand sets their count then).
                if (List.Count > 0 && List[0] is UltraDataRow first && first.Band.Columns.Count > 0) first.GetCellValue(0);
                Binding = true;
                try
                {
                    View.DataSource = List;
                    ApplySettings();
                    View.ClearSelection();
                    View.CurrentCell = null;
                }
                finally { Binding = false; }
                owner.HookChildView(this);
                owner.InitializeRows(this);
            }

            /// <summary>Pushes the band's columns and the grid's settings onto the view.</summary>
            internal void ApplySettings()
            {
                DataGridView top = owner.GridView;
                foreach (DataGridViewColumn gridColumn in View.Columns.Cast<DataGridViewColumn>().ToList())
                {
                    string key = string.IsNullOrEmpty(gridColumn.DataPropertyName) ? gridColumn.Name : gridColumn.DataPropertyName;
                    UltraGridColumn column = gridColumn.Tag as UltraGridColumn ?? Band.Columns.Find(key, true);
                    column.ApplyTo(gridColumn);
                    gridColumn.SortMode = DataGridViewColumnSortMode.NotSortable;
                }
                UltraGridOverride o = owner.DisplayLayout.Override, b = Band.PeekOverride;
                DefaultableBoolean update = b != null && b.AllowUpdate != DefaultableBoolean.Default ? b.AllowUpdate : o.AllowUpdate;
                View.ReadOnly = update == DefaultableBoolean.False;
                View.SelectionMode = top.SelectionMode;
                View.MultiSelect = top.MultiSelect;
                View.EditMode = top.EditMode;
                View.ColumnHeadersVisible = Band.ColHeadersVisible;
                View.RowHeadersVisible = true;
                View.DefaultCellStyle = top.DefaultCellStyle;
                View.EnableHeadersVisualStyles = top.EnableHeadersVisualStyles;
                View.ColumnHeadersDefaultCellStyle = top.ColumnHeadersDefaultCellStyle;
            }

            /// <summary>The height that shows the header and every row (up to most of the grid's height; the view scrolls past it).</summary>
            internal int DesiredHeight
            {
                get
                {
                    int height = (View.ColumnHeadersVisible ? View.ColumnHeadersHeight : 0) + 2;
                    foreach (DataGridViewRow r in View.Rows) if (r.Visible) height += r.Height;
                    int columnsWidth = View.Columns.Cast<DataGridViewColumn>().Where(c => c.Visible).Sum(c => c.Width) + (View.RowHeadersVisible ? View.RowHeadersWidth : 0);
                    if (columnsWidth > View.ClientSize.Width) height += SystemInformation.HorizontalScrollBarHeight;
                    int most = Math.Max(owner.GridView.ClientSize.Height * 2 / 3, 120);
                    return Math.Min(height, most);
                }
            }

            internal int Depth { get { return ParentView.Tag is ChildRowsView parent ? parent.Depth + 1 : 1; } }

            /// <summary>Whether the parent row is gone (the view is dropped then).</summary>
            internal bool Orphaned
            {
                get
                {
                    if (ParentView.IsDisposed || (ParentView.Tag is ChildRowsView parent && !owner.childViews.ContainsValue(parent))) return true;
                    return ParentItem is UltraDataRow dataRow && dataRow.Disposed;
                }
            }
        }

        /// <summary>The view the user is on: the grid's own, or the child view whose row is active.</summary>
        internal DataGridView ActiveView
        {
            get { return activeView != null && activeView != grid && activeView.Tag is ChildRowsView childView && childViews.ContainsValue(childView) ? activeView : grid; }
            set { activeView = value; }
        }

        /// <summary>The rows of the grid and of the child views below them, in display order.</summary>
        internal IEnumerable<DataGridViewRow> AllDataRows { get { return childViews.Count == 0 ? DataRows : RowsWithChildRows(grid); } }

        private IEnumerable<DataGridViewRow> RowsWithChildRows(DataGridView view)
        {
            ILookup<object, ChildRowsView> below = childViews.Values.Where(v => v.ParentView == view).ToLookup(v => v.ParentItem);
            foreach (DataGridViewRow r in view.Rows)
            {
                if (r.IsNewRow) continue;
                yield return r;
                if (r.DataBoundItem == null) continue;
                foreach (ChildRowsView childView in below[r.DataBoundItem])
                    foreach (DataGridViewRow c in RowsWithChildRows(childView.View)) yield return c;
            }
        }

        /// <summary>Whether the layout has bands below the band.</summary>
        private bool HasChildBands(UltraGridBand band)
        {
            return displayLayout.Bands.Count > 1 && displayLayout.Bands.Cast<UltraGridBand>().Any(b => b != band && b.ParentIndex == band.Index);
        }

        /// <summary>The layout's bands below the row's band whose rows the row's data row holds.</summary>
        internal List<UltraGridBand> ChildBandsOf(UltraGridRow row)
        {
            UltraGridBand band = row.Band;
            if (!(row.ListObject is UltraDataRow dataRow) || dataRow.Disposed || !HasChildBands(band)) return new List<UltraGridBand>();
            return displayLayout.Bands.Cast<UltraGridBand>().Where(b => b != band && b.ParentIndex == band.Index && dataRow.Band.ChildBands.Exists(b.Key)).ToList();
        }

        /// <summary>The child view of a row's child band (made, and its rows read, when first asked for).</summary>
        internal ChildRowsView ChildViewOf(UltraGridRow row, UltraGridBand band)
        {
            UltraDataRow dataRow = (UltraDataRow)row.ListObject;
            IList list = dataRow.GetChildRows(band.Key);
            if (!childViews.TryGetValue(list, out ChildRowsView childView))
            {
                childView = new ChildRowsView(this, row.View, dataRow, band, list);
                childViews[list] = childView;
                childView.Bind();
            }
            return childView;
        }

        /// <summary>The rows of the child views made below the row.</summary>
        internal List<UltraGridRow> ShownChildRowsOf(UltraGridRow row)
        {
            object item = row.ListObject;
            return item == null ? new List<UltraGridRow>() : childViews.Values.Where(v => v.ParentItem == item).SelectMany(v => v.Rows).ToList();
        }

        private static object ExpansionKey(UltraGridRow row) { return row.ListObject ?? row.GridRow; }

        internal bool IsExpanded(UltraGridRow row) { return expandedItems.Contains(ExpansionKey(row)); }

        /// <summary>Expands or collapses the row: its child views are made, shown below it, or hidden.</summary>
        internal void SetExpanded(UltraGridRow row, bool expanded)
        {
            if (expanded) expandedItems.Add(ExpansionKey(row));
            else expandedItems.Remove(ExpansionKey(row));
            if (expanded)
                foreach (UltraGridBand band in ChildBandsOf(row)) ChildViewOf(row, band).ApplySettings();
            LayoutChildViews();
        }

        private void DropChildViews()
        {
            foreach (ChildRowsView childView in childViews.Values.ToList()) DropChildView(childView);
            expandedItems.Clear();
            activeView = null;
        }

        private void DropChildView(ChildRowsView childView)
        {
            childViews.Remove(childView.List);
            if (childView.View == null) return;
            foreach (DataGridViewRow r in childView.View.Rows) rowWrappers.Remove(r);
            childView.View.Parent?.Controls.Remove(childView.View);
            childView.View.Dispose();
        }

        /// <summary>The visible child view at a point of a view, or null.</summary>
        internal DataGridView ChildViewAt(DataGridView view, Point point)
        {
            if (childViews.Count == 0) return null;
            return view.Controls.OfType<DataGridView>().FirstOrDefault(c => c.Visible && c.Tag is ChildRowsView && c.Bounds.Contains(point));
        }

        /// <summary>Raises InitializeRow for every row of a child view.</summary>
        private void InitializeRows(ChildRowsView childView)
        {
            if (InitializeRow == null) return;
            foreach (UltraGridRow row in childView.Rows) InitializeRow(this, new InitializeRowEventArgs(row, false));
        }

        private void PostLayout()
        {
            if (layoutPosted || !IsHandleCreated) return;
            layoutPosted = true;
            BeginInvoke((Action)(() => { layoutPosted = false; LayoutChildViews(); }));
        }

        /// <summary>
        /// Gives each expanded row the space its child views take below its cells (deepest views first, whose heights
        /// count in their parent's), puts the views there, hides those of collapsed or scrolled-out rows, and marks the
        /// rows that can be expanded.
        /// </summary>
        internal void LayoutChildViews()
        {
            if (layingOut || (childViews.Count == 0 && !HasChildBands(displayLayout.Bands.EnsureBand0()))) return;
            layingOut = true;
            try
            {
                foreach (ChildRowsView orphan in childViews.Values.Where(v => v.Orphaned).ToList()) DropChildView(orphan);
                List<DataGridView> views = new[] { grid }.Concat(childViews.Values.Select(v => v.View)).ToList();
                foreach (DataGridView view in views.OrderByDescending(v => v.Tag is ChildRowsView c ? c.Depth : 0)) LayoutRowsOf(view);
            }
            finally { layingOut = false; }
        }

        private void LayoutRowsOf(DataGridView view)
        {
            UltraGridBand band = view.Tag is ChildRowsView own ? own.Band : displayLayout.Bands.EnsureBand0();
            bool expandable = HasChildBands(band);
            ILookup<object, ChildRowsView> below = childViews.Values.Where(v => v.ParentView == view).ToLookup(v => v.ParentItem);
            if (!expandable && below.Count == 0) return;
            bool verticalBar = view.Controls.OfType<VScrollBar>().Any(b => b.Visible);
            foreach (DataGridViewRow r in view.Rows.Cast<DataGridViewRow>().ToList())
            {
                if (r.IsNewRow || r.DataGridView != view) continue;
                object item = r.DataBoundItem;
                bool expanded = item != null && expandedItems.Contains(item);
                if (expandable)
                {
                    string mark = item is UltraDataRow dataRow && !dataRow.Disposed && dataRow.Band.ChildBands.Count > 0 ? (expanded ? "-" : "+") : null;
                    if (!Equals(r.HeaderCell.Value, mark)) r.HeaderCell.Value = mark;
                }
                List<ChildRowsView> views = item == null ? new List<ChildRowsView>() : below[item].ToList();
                bool shown = expanded && r.Visible && views.Count > 0;
                int needed = shown ? views.Sum(v => v.DesiredHeight + 2) : 0;
                if (r.DividerHeight != needed)
                {
                    int baseHeight = r.Height - r.DividerHeight;
                    r.DividerHeight = 0;
                    r.Height = baseHeight + needed;
                    r.DividerHeight = needed;
                }
                Rectangle rect = shown ? view.GetRowDisplayRectangle(r.Index, false) : Rectangle.Empty;
                int left = (view.RowHeadersVisible ? view.RowHeadersWidth : 0) + 4;
                int top = rect.Bottom - needed;
                int width = Math.Max(view.ClientSize.Width - left - (verticalBar ? SystemInformation.VerticalScrollBarWidth : 0) - 2, 40);
                foreach (ChildRowsView childView in views)
                {
                    if (rect.Height == 0) { childView.View.Visible = false; continue; }
                    int height = childView.DesiredHeight;
                    Rectangle bounds = new Rectangle(left, top, width, height);
                    if (childView.View.Bounds != bounds) childView.View.Bounds = bounds;
                    if (!childView.Shown)
                    {
                        childView.Shown = true;
                        childView.Binding = true;
                        try { childView.View.ClearSelection(); childView.View.CurrentCell = null; }
                        finally { childView.Binding = false; }
                    }
                    childView.View.Visible = true;
                    top += height + 2;
                }
            }
        }

        /// <summary>A click on a row's expansion mark expands or collapses it.</summary>
        private void ToggleExpansion(DataGridView view, int rowIndex)
        {
            if (rowIndex < 0 || rowIndex >= view.Rows.Count || view.Rows[rowIndex].IsNewRow) return;
            UltraGridRow row = WrapRow(view.Rows[rowIndex]);
            if (row == null || !(row.ListObject is UltraDataRow dataRow) || dataRow.Band.ChildBands.Count == 0) return;
            row.Expanded = !row.Expanded;
        }

        /// <summary>Clears the selection of the other views (a selection is in one view at a time, as in one band).</summary>
        private void ClearSelectionExcept(DataGridView keep)
        {
            clearingSelection = true;
            try
            {
                foreach (DataGridView view in new[] { grid }.Concat(childViews.Values.Select(v => v.View)))
                    if (view != keep && view.SelectedCells.Count > 0) view.ClearSelection();
            }
            finally { clearingSelection = false; }
        }

        private MouseEventArgs TranslateFrom(Control view, MouseEventArgs e)
        {
            Point p = e.Location;
            for (Control c = view; c != null && c != this; c = c.Parent) p.Offset(c.Left, c.Top);
            return new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta);
        }

        /// <summary>The grid's own view: the expansion marks, the layout of the child views, and the active view.</summary>
        private void HookChildRows()
        {
            grid.RowHeaderMouseClick += (s, e) => { if (e.Button == MouseButtons.Left) ToggleExpansion(grid, e.RowIndex); };
            grid.Paint += (s, e) => PostLayout();
            grid.Scroll += (s, e) => PostLayout();
            grid.SizeChanged += (s, e) => PostLayout();
            grid.DataBindingComplete += (s, e) => PostLayout();
            grid.CellMouseDown += (s, e) => activeView = grid;
            grid.CurrentCellChanged += (s, e) => { if (!binding && grid.CurrentCell != null && grid.Focused) activeView = grid; };
            grid.SelectionChanged += (s, e) => { if (!binding && !clearingSelection && childViews.Count > 0 && grid.SelectedCells.Count > 0) ClearSelectionExcept(grid); };
        }

        /// <summary>A child view raises the grid's events for its rows.</summary>
        private void HookChildView(ChildRowsView childView)
        {
            DataGridView view = childView.View;
            Func<int, UltraGridRow> rowAt = i => i >= 0 && i < view.Rows.Count && !view.Rows[i].IsNewRow ? WrapRow(view.Rows[i]) : null;
            view.RowHeaderMouseClick += (s, e) => { if (e.Button == MouseButtons.Left) ToggleExpansion(view, e.RowIndex); };
            view.Paint += (s, e) => PostLayout();
            view.Scroll += (s, e) => PostLayout();
            view.CellFormatting += Grid_CellFormatting;
            view.DataError += Grid_DataError;
            view.DataBindingComplete += (s, e) =>
            {
                if (view.Columns.Cast<DataGridViewColumn>().Any(c => c.Tag == null)) childView.ApplySettings();
                if (childView.Binding || e.ListChangedType != ListChangedType.Reset) return;
                InitializeRows(childView);
                PostLayout();
            };
            view.RowsAdded += (s, e) =>
            {
                if (childView.Binding || InitializeRow == null) return;
                for (int i = e.RowIndex; i < e.RowIndex + e.RowCount; i++)
                    if (rowAt(i) is UltraGridRow row && view.Rows[i].DataBoundItem != null) InitializeRow(this, new InitializeRowEventArgs(row, false));
            };
            view.CellClick += (s, e) => { if (rowAt(e.RowIndex) is UltraGridRow row && e.ColumnIndex >= 0) ClickCell?.Invoke(this, new ClickCellEventArgs(row.Cells[e.ColumnIndex])); };
            view.CellDoubleClick += (s, e) =>
            {
                if (!(rowAt(e.RowIndex) is UltraGridRow row)) return;
                UltraGridCell cell = e.ColumnIndex >= 0 ? row.Cells[e.ColumnIndex] : null;
                if (cell != null) DoubleClickCell?.Invoke(this, new DoubleClickCellEventArgs(cell));
                DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs(row, cell != null ? RowArea.Cell : RowArea.RowSelectorArea));
            };
            view.CellValueChanged += (s, e) =>
            {
                if (childView.Binding || e.ColumnIndex < 0 || !(rowAt(e.RowIndex) is UltraGridRow row)) return;
                AfterCellUpdate?.Invoke(this, new CellEventArgs(row.Cells[e.ColumnIndex]));
                InitializeRow?.Invoke(this, new InitializeRowEventArgs(row, true));
            };
            view.CellValidating += (s, e) =>
            {
                if (childView.Binding || e.ColumnIndex < 0 || !view.IsCurrentCellDirty || BeforeCellUpdate == null || !(rowAt(e.RowIndex) is UltraGridRow row)) return;
                BeforeCellUpdateEventArgs args = new BeforeCellUpdateEventArgs(row.Cells[e.ColumnIndex], e.FormattedValue);
                BeforeCellUpdate(this, args);
                if (args.Cancel) { e.Cancel = true; view.CancelEdit(); }
            };
            view.CellBeginEdit += (s, e) => { CancelEventArgs c = new CancelEventArgs(); BeforeEnterEditMode?.Invoke(this, c); e.Cancel = c.Cancel; };
            view.CellEndEdit += (s, e) => AfterExitEditMode?.Invoke(this, EventArgs.Empty);
            view.RowEnter += (s, e) => { if (!childView.Binding && rowAt(e.RowIndex) is UltraGridRow row) BeforeRowActivate?.Invoke(this, new RowEventArgs(row)); };
            view.CellMouseDown += (s, e) => activeView = view;
            view.CurrentCellChanged += (s, e) =>
            {
                if (childView.Binding || view.CurrentCell == null) return;
                activeView = view;
                AfterCellActivate?.Invoke(this, EventArgs.Empty);
                if (view.CurrentCell.OwningRow != lastActiveChildRow)
                {
                    lastActiveChildRow = view.CurrentCell.OwningRow;
                    AfterRowActivate?.Invoke(this, EventArgs.Empty);
                }
            };
            view.SelectionChanged += (s, e) =>
            {
                // The view's own selection of a row as it binds or shows is not the user's: only the user's moves the selection here.
                if (childView.Binding || clearingSelection || (!view.ContainsFocus && Control.MouseButtons == MouseButtons.None)) return;
                if (view.SelectedCells.Count > 0) ClearSelectionExcept(view);
                AfterSelectChange?.Invoke(this, new AfterSelectChangeEventArgs(view.SelectionMode == DataGridViewSelectionMode.FullRowSelect ? typeof(UltraGridRow) : typeof(UltraGridCell)));
            };
            view.MouseDown += (s, e) => OnMouseDown(TranslateFrom(view, e));
            view.MouseUp += (s, e) => OnMouseUp(TranslateFrom(view, e));
            view.MouseClick += (s, e) => OnMouseClick(TranslateFrom(view, e));
            view.MouseDoubleClick += (s, e) => OnMouseDoubleClick(TranslateFrom(view, e));
            view.MouseMove += (s, e) => OnMouseMove(TranslateFrom(view, e));
            view.KeyDown += (s, e) => OnKeyDown(e);
            view.KeyUp += (s, e) => OnKeyUp(e);
            view.KeyPress += (s, e) => OnKeyPress(e);
        }
    }
}
