// Stands in for Infragistics.Win.UltraWinGrid.UltraGrid (Infragistics' data grid) over a
// DataGridView: binding, bands, columns, rows, cells, selection, sorting, filtering and the grid
// events the product handles. Band 0's rows are the DataGridView's; the rows of child bands are
// shown beneath their expanded parent row (Grid.Bands.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>The data grid: a UserControl hosting a DataGridView that shows band 0 of the data source (and, below an expanded row, its child rows).</summary>
    [ToolboxItem(true)]
    public partial class UltraGrid : UserControl, ISupportInitialize
    {
        private readonly DataGridView grid;
        private readonly UltraGridLayout displayLayout;
        private readonly Dictionary<DataGridViewRow, UltraGridRow> rowWrappers = new Dictionary<DataGridViewRow, UltraGridRow>();
        private RowsCollection rows;
        private Selected selected;
        private object dataSource;
        private string dataMember = string.Empty;
        private bool binding;
        private int lastActiveRowIndex = -1;
        private int initializing;
        private bool inDesignerInit;
        // The element of the card area; card view is not shown by this stand-in, so it stays null.
        private CardAreaUIElement cardAreaPivot;

        public UltraGrid()
        {
            displayLayout = new UltraGridLayout(this);
            grid = new BoundGridView
            {
                Dock = DockStyle.Fill,
                AllowUserToAddRows = false,
                AllowUserToDeleteRows = false,
                AllowUserToResizeRows = false,
                RowHeadersWidth = 24,
                SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                MultiSelect = true,
                BorderStyle = System.Windows.Forms.BorderStyle.None,
                BackgroundColor = SystemColors.Window,
            };
            Controls.Add(grid);
            grid.DataBindingComplete += Grid_DataBindingComplete;
            grid.RowsAdded += Grid_RowsAdded;
            grid.CellValueChanged += Grid_CellValueChanged;
            grid.CellValidating += Grid_CellValidating;
            grid.CurrentCellDirtyStateChanged += (s, e) => { if (grid.IsCurrentCellDirty) CellChange?.Invoke(this, new CellEventArgs(ActiveCell)); };
            grid.CellClick += Grid_CellClick;
            grid.CellContentClick += Grid_CellContentClick;
            grid.CellDoubleClick += Grid_CellDoubleClick;
            grid.CellFormatting += Grid_CellFormatting;
            grid.CellParsing += Grid_CellParsing;
            grid.EditingControlShowing += (s, e) =>
            {
                displayLayout.Override.PeekEditCellAppearance?.ApplyTo(e.Control);
                DataGridViewCell current = grid.CurrentCell;
                if (current == null || !(grid.Columns[current.ColumnIndex].Tag is UltraGridColumn column) || !(e.Control is TextBox box)) return;
                EmbeddableEditorBase editor = WrapRow(current.OwningRow).Cells[column].Editor ?? column.Editor;
                int maxLength = editor?.DefaultOwner?.Settings.MaxLength ?? 0;
                if (maxLength > 0) box.MaxLength = maxLength;
            };
            grid.CurrentCellChanged += Grid_CurrentCellChanged;
            grid.SelectionChanged += (s, e) => { if (!binding) AfterSelectChange?.Invoke(this, new AfterSelectChangeEventArgs(grid.SelectionMode == DataGridViewSelectionMode.FullRowSelect ? typeof(UltraGridRow) : typeof(UltraGridCell))); };
            grid.UserDeletingRow += Grid_UserDeletingRow;
            grid.CellBeginEdit += (s, e) => { CancelEventArgs c = new CancelEventArgs(); BeforeEnterEditMode?.Invoke(this, c); e.Cancel = c.Cancel; if (!c.Cancel) RememberEdit(grid.Rows[e.RowIndex].Cells[e.ColumnIndex], null); };
            grid.CellValidating += Grid_CellValidatingUnchanged;
            grid.CellEndEdit += (s, e) => { UndoUnchangedCommit(); AfterExitEditMode?.Invoke(this, EventArgs.Empty); };
            grid.CellValidating += (s, e) =>
            {
                if (!grid.IsCurrentCellInEditMode || BeforeExitEditMode == null) return;
                BeforeExitEditModeEventArgs args = new BeforeExitEditModeEventArgs(false, false);
                BeforeExitEditMode(this, args);
                if (args.Cancel) e.Cancel = true;
            };
            grid.ColumnHeaderMouseDoubleClick += (s, e) =>
            {
                if (e.ColumnIndex >= 0 && grid.Columns[e.ColumnIndex].Tag is UltraGridColumn column) DoubleClickHeader?.Invoke(this, new DoubleClickHeaderEventArgs(column.Header));
            };
            grid.CellMouseEnter += (s, e) => { if (MouseEnterElement != null) { UIElement element = ElementAt(e.RowIndex, e.ColumnIndex); if (element != null) MouseEnterElement(this, new UIElementEventArgs(element)); } };
            grid.CellMouseLeave += (s, e) => { if (MouseLeaveElement != null) { UIElement element = ElementAt(e.RowIndex, e.ColumnIndex); if (element != null) MouseLeaveElement(this, new UIElementEventArgs(element)); } };
            grid.RowValidating += (s, e) => { if (e.RowIndex >= 0 && e.RowIndex < grid.Rows.Count && !RaiseBeforeRowUpdate(grid.Rows[e.RowIndex])) e.Cancel = true; };
            grid.RowValidated += (s, e) => { if (e.RowIndex >= 0 && e.RowIndex < grid.Rows.Count) AfterRowUpdate?.Invoke(this, new RowEventArgs(WrapRow(grid.Rows[e.RowIndex]))); };
            grid.UserAddedRow += (s, e) => AfterRowInsert?.Invoke(this, new RowEventArgs(WrapRow(e.Row)));
            grid.ColumnHeaderMouseClick += Grid_ColumnHeaderMouseClick;
            grid.DataError += Grid_DataError;
            grid.MouseDown += (s, e) => OnMouseDown(Translate(e));
            grid.MouseUp += (s, e) => OnMouseUp(Translate(e));
            grid.MouseClick += (s, e) => OnMouseClick(Translate(e));
            grid.MouseDoubleClick += (s, e) => OnMouseDoubleClick(Translate(e));
            grid.MouseMove += (s, e) => OnMouseMove(Translate(e));
            grid.MouseEnter += (s, e) => OnMouseEnter(e);
            grid.MouseLeave += (s, e) => OnMouseLeave(e);
            grid.Click += (s, e) => OnClick(e);
            grid.DoubleClick += (s, e) => OnDoubleClick(e);
            grid.KeyDown += (s, e) => OnKeyDown(e);
            grid.KeyUp += (s, e) => OnKeyUp(e);
            grid.KeyPress += (s, e) => OnKeyPress(e);
            HookMoreEvents();
            HookChildRows();
        }

        /// <summary>The DataGridView, whose add row is not made current where the bound list already holds a row that the grid has yet to show.</summary>
        private sealed class BoundGridView : DataGridView
        {
            // Mono's CurrencyManager moves to a list's first row before it raises ListChanged, while the grid still shows only its
            // add row there (and no current cell, the user not adding): made current, that add row would add a second row to the list.
            // A user entering the add row: Mono's grid drops that row with the current cell on it, which cancels the add it has begun, so
            // the bound row that takes its place is taken for a new add row and adds another row: the current cell leaves it first.
            private bool userAdding;
            protected override void OnUserAddedRow(DataGridViewRowEventArgs e) { userAdding = true; try { if (DataSource != null) base.SetCurrentCellAddressCore(-1, -1, true, false, false); base.OnUserAddedRow(e); } finally { userAdding = false; } }
            protected override bool SetCurrentCellAddressCore(int columnIndex, int rowIndex, bool setAnchorCellAddress, bool validateCurrentCell, bool throughMouseClick)
            {
                if (!userAdding && CurrentCell == null && rowIndex >= 0 && rowIndex == NewRowIndex && DataSource != null && BindingContext?[DataSource, DataMember].Count > rowIndex) return false;
                return base.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick);
            }

            // Mono's text cell hands empty text to a number column's converter, which throws (and the failed commit ends the
            // row's edit, marking it changed): empty text is the empty value, as the control takes it.
            protected override void OnColumnAdded(DataGridViewColumnEventArgs e) { if (e.Column.CellTemplate?.GetType() == typeof(DataGridViewTextBoxCell)) e.Column.CellTemplate = new TextCell(); base.OnColumnAdded(e); }
            private sealed class TextCell : DataGridViewTextBoxCell
            {
                public override object ParseFormattedValue(object formattedValue, DataGridViewCellStyle cellStyle, TypeConverter formattedValueTypeConverter, TypeConverter valueTypeConverter)
                {
                    return "".Equals(formattedValue) && ValueType != typeof(string) ? cellStyle.DataSourceNullValue : base.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter);
                }

                // A commit of unchanged text writes nothing: the row's ColumnChanged handlers see only the user's edits.
                protected override bool SetValue(int rowIndex, object value)
                {
                    return DataGridView?.Parent is UltraGrid owner && owner.unchangedCommit == this ? false : base.SetValue(rowIndex, value);
                }
            }
        }

        private MouseEventArgs Translate(MouseEventArgs e)
        {
            return new MouseEventArgs(e.Button, e.Clicks, e.X + grid.Left, e.Y + grid.Top, e.Delta);
        }

        /// <summary>The DataGridView that shows the grid's rows.</summary>
        [Browsable(false)]
        public DataGridView GridView { get { return grid; } }

        public UltraGridLayout DisplayLayout { get { return displayLayout; } }

        public event InitializeLayoutEventHandler InitializeLayout;
        public event InitializeRowEventHandler InitializeRow;
        public event CellEventHandler AfterCellUpdate;
        public event BeforeCellUpdateEventHandler BeforeCellUpdate;
        public event CellEventHandler CellChange;
        public event ClickCellEventHandler ClickCell;
        public event CellEventHandler ClickCellButton;
        public event DoubleClickRowEventHandler DoubleClickRow;
        public event DoubleClickCellEventHandler DoubleClickCell;
        public event EventHandler AfterRowActivate;
        public event EventHandler AfterCellActivate;
        public event AfterSelectChangeEventHandler AfterSelectChange;
        public event BeforeRowsDeletedEventHandler BeforeRowsDeleted;
        public event EventHandler AfterRowsDeleted;
        /// <summary>Raised before a row's changed values are written to its data source; the handler may cancel (the edit stays pending).</summary>
        public event CancelableRowEventHandler BeforeRowUpdate;
        public event RowEventHandler AfterRowUpdate;
        public event RowEventHandler AfterRowInsert;
        public event BandEventHandler AfterSortChange;
        public event CancelEventHandler BeforeEnterEditMode;
        public event EventHandler AfterExitEditMode;
        public event ErrorEventHandler Error;
        public event DoubleClickHeaderEventHandler DoubleClickHeader;
        public event BeforeSortChangeEventHandler BeforeSortChange;
        public event BeforeExitEditModeEventHandler BeforeExitEditMode;
        public event UIElementEventHandler MouseEnterElement;
        public event UIElementEventHandler MouseLeaveElement;

        [DefaultValue(null), AttributeProvider(typeof(IListSource))]
        public object DataSource
        {
            get { return dataSource; }
            set { SetDataBinding(value, dataMember); }
        }

        [DefaultValue("")]
        public string DataMember
        {
            get { return dataMember; }
            set { SetDataBinding(dataSource, value); }
        }

        /// <summary>
        /// Binds the grid: the DataGridView generates a column per data field, band 0 gets a column
        /// for each, InitializeLayout is raised, then InitializeRow for every row.
        /// </summary>
        public void SetDataBinding(object dataSource, string dataMember)
        {
            if (this.dataSource is UltraWinDataSource.UltraDataSource oldSource) oldSource.RootColumnAdded -= DataSource_RootColumnAdded;
            if (this.dataSource is UltraWinDataSource.UltraDataSource oldBands) oldBands.ChildBandChanged -= DataSource_ChildBandChanged;
            if (dataSource is UltraWinDataSource.UltraDataSource newSource) newSource.RootColumnAdded += DataSource_RootColumnAdded;
            DropChildViews();
            if (dataSource is UltraWinDataSource.UltraDataSource newBands) { newBands.ChildBandChanged += DataSource_ChildBandChanged; AddChildBands(newBands.Band); }
            this.dataSource = dataSource;
            this.dataMember = dataMember ?? string.Empty;
            binding = true;
            try
            {
                if (grid.BindingContext == null && BindingContext == null) grid.BindingContext = new BindingContext();
                rowWrappers.Clear();
                grid.DataSource = null;
                foreach (UltraGridColumn column in displayLayout.Bands.EnsureBand0().Columns) column.Detach();
                grid.Columns.Clear();
                grid.AutoGenerateColumns = true;
                // Mono's DataGridView shows no rows when its DataMember is set before its DataSource (a DataSet's table):
                // the source goes first, then the member.
                grid.DataMember = string.Empty;
                grid.DataSource = ValueItem.ListOf(dataSource);
                grid.DataMember = this.dataMember;
            }
            finally { binding = false; }
            OnBound(true);
        }

        /// <summary>
        /// A list of strings or other simple values is shown as Infragistics shows it: one column, Value, holding each
        /// item (the DataGridView would show the items' properties, a string's Length).
        /// </summary>
        internal sealed class ValueItem
        {
            private ValueItem(object value) { Value = value; }
            public object Value { get; }

            internal static object ListOf(object dataSource)
            {
                if (!(dataSource is IList list) || dataSource is IBindingList) return dataSource;
                Type itemType = ListBindingHelper.GetListItemType(dataSource);
                if (itemType != typeof(string) && !itemType.IsPrimitive) return dataSource;
                return list.Cast<object>().Select(v => new ValueItem(v)).ToList();
            }
        }

        /// <summary>
        /// The hideNewColumns argument is ignored in this stub, so binding runs as it does without
        /// it. In Infragistics, true hides the columns the layout did not already hold.
        /// </summary>
        public void SetDataBinding(object dataSource, string dataMember, bool hideNewColumns)
        {
            SetDataBinding(dataSource, dataMember);
        }

        /// <summary>A column added to the bound data source's root band after binding gets its bound column in band 0.</summary>
        private void DataSource_RootColumnAdded(UltraWinDataSource.UltraDataColumn column)
        {
            if (grid.Columns.Cast<DataGridViewColumn>().Any(c => string.Equals(c.DataPropertyName, column.Key, StringComparison.OrdinalIgnoreCase))) return;
            var gridColumn = new DataGridViewTextBoxColumn { Name = column.Key, DataPropertyName = column.Key, HeaderText = column.Key };
            binding = true;
            try { grid.Columns.Add(gridColumn); }
            finally { binding = false; }
            displayLayout.Bands.EnsureBand0().Columns.Find(column.Key, true).Attach(gridColumn);
        }

        /// <summary>
        /// A child band of the bound data source gets its band in the layout (its parent's band as parent, a column
        /// for each of its columns, in their order), as the real grid lists every band of the data; an expanded row
        /// shows its rows of the band beneath it (Grid.Bands.cs).
        /// </summary>
        private void DataSource_ChildBandChanged(UltraWinDataSource.UltraDataBand dataBand)
        {
            LayoutBandOf(dataBand);
            if (HasChildBands(displayLayout.Bands.EnsureBand0())) grid.RowHeadersVisible = true;
            LayoutChildViews();
        }

        private UltraGridBand LayoutBandOf(UltraWinDataSource.UltraDataBand dataBand)
        {
            if (dataBand.ParentBand == null) return displayLayout.Bands.EnsureBand0();
            UltraGridBand parent = LayoutBandOf(dataBand.ParentBand);
            UltraGridBand band = displayLayout.Bands.Exists(dataBand.Key) ? displayLayout.Bands[dataBand.Key] : displayLayout.Bands.Add(new UltraGridBand(dataBand.Key, parent.Index));
            foreach (UltraWinDataSource.UltraDataColumn column in dataBand.Columns) band.Columns.Find(column.Key, true);
            return band;
        }

        private void AddChildBands(UltraWinDataSource.UltraDataBand dataBand)
        {
            foreach (UltraWinDataSource.UltraDataBand child in dataBand.ChildBands) { LayoutBandOf(child); AddChildBands(child); }
        }

        private void OnBound(bool raiseLayout)
        {
            SyncColumns();
            if (raiseLayout) InitializeLayout?.Invoke(this, new InitializeLayoutEventArgs(displayLayout));
            ApplyLayout();
            ApplySort();
            ApplyFilters();
            if (InitializeRow != null)
                foreach (UltraGridRow row in Rows) InitializeRow(this, new InitializeRowEventArgs(row, false));
            lastActiveRowIndex = grid.CurrentCell?.RowIndex ?? -1;
            LayoutChildViews();
        }

        /// <summary>Gives every DataGridViewColumn its band column (made for new fields) and adds the unbound band columns.</summary>
        private void SyncColumns()
        {
            UltraGridBand band = displayLayout.Bands.EnsureBand0();
            foreach (DataGridViewColumn gridColumn in grid.Columns.Cast<DataGridViewColumn>().ToArray())
            {
                string key = string.IsNullOrEmpty(gridColumn.DataPropertyName) ? gridColumn.Name : gridColumn.DataPropertyName;
                UltraGridColumn column = band.Columns.Find(key, true);
                column.Attach(gridColumn);
            }
            foreach (UltraGridColumn column in band.Columns)
                if (column.GridColumn == null || column.GridColumn.DataGridView != grid) AttachUnboundColumn(column);
        }

        internal void AttachUnboundColumn(UltraGridColumn column)
        {
            if (column.GridColumn != null && column.GridColumn.DataGridView == grid) return;
            DataGridViewColumn gridColumn = column.Style == ColumnStyle.CheckBox ? (DataGridViewColumn)new DataGridViewCheckBoxColumn()
                : column.Style == ColumnStyle.Button || column.Style == ColumnStyle.EditButton ? new DataGridViewButtonColumn { UseColumnTextForButtonValue = false }
                : new DataGridViewTextBoxColumn();
            gridColumn.Name = column.Key;
            gridColumn.HeaderText = column.Header.Caption;
            grid.Columns.Add(gridColumn);
            column.Attach(gridColumn);
        }

        /// <summary>Pushes the layout's override, band override and appearances onto the DataGridView.</summary>
        internal void ApplyLayout()
        {
            UltraGridOverride o = displayLayout.Override;
            UltraGridOverride b = displayLayout.Bands.Count > 0 ? displayLayout.Bands[0].PeekOverride : null;
            Func<Func<UltraGridOverride, DefaultableBoolean>, DefaultableBoolean> db = f => b != null && f(b) != DefaultableBoolean.Default ? f(b) : f(o);

            AllowAddNew addNew = b != null && b.AllowAddNew != AllowAddNew.Default ? b.AllowAddNew : o.AllowAddNew;
            grid.AllowUserToAddRows = addNew != AllowAddNew.Default && addNew != AllowAddNew.No && dataSource != null;
            grid.AllowUserToDeleteRows = db(x => x.AllowDelete) != DefaultableBoolean.False;
            grid.ReadOnly = db(x => x.AllowUpdate) == DefaultableBoolean.False;
            grid.RowHeadersVisible = db(x => x.RowSelectors) != DefaultableBoolean.False || HasChildBands(displayLayout.Bands.EnsureBand0());

            CellClickAction click = b != null && b.CellClickAction != CellClickAction.Default ? b.CellClickAction : o.CellClickAction;
            grid.SelectionMode = click == CellClickAction.CellSelect || click == CellClickAction.Edit || click == CellClickAction.EditAndSelectText
                ? DataGridViewSelectionMode.CellSelect : DataGridViewSelectionMode.FullRowSelect;
            SelectType selectRow = b != null && b.SelectTypeRow != SelectType.Default ? b.SelectTypeRow : o.SelectTypeRow;
            grid.MultiSelect = !(selectRow == SelectType.Single || selectRow == SelectType.SingleAutoDrag || selectRow == SelectType.None);
            grid.EditMode = click == CellClickAction.RowSelect || click == CellClickAction.ActivateOnly ? DataGridViewEditMode.EditOnKeystrokeOrF2 : DataGridViewEditMode.EditOnEnter;

            HeaderClickAction header = b != null && b.HeaderClickAction != HeaderClickAction.Default ? b.HeaderClickAction : o.HeaderClickAction;
            foreach (DataGridViewColumn c in grid.Columns)
                c.SortMode = header == HeaderClickAction.Select ? DataGridViewColumnSortMode.NotSortable : DataGridViewColumnSortMode.Programmatic;

            if (displayLayout.Bands.Count > 0) grid.ColumnHeadersVisible = displayLayout.Bands[0].ColHeadersVisible;
            ApplyBehaviourSettings(o, b);
            ApplyAppearance(o, grid.DefaultCellStyle, x => x.PeekCellAppearance);
            ApplyAppearance(b, grid.DefaultCellStyle, x => x.PeekCellAppearance);
            ApplyAppearance(o, grid.ColumnHeadersDefaultCellStyle, x => x.PeekHeaderAppearance);
            ApplyAppearance(o, grid.RowsDefaultCellStyle, x => x.PeekRowAppearance);
            ApplyAppearance(o, grid.AlternatingRowsDefaultCellStyle, x => x.PeekRowAlternateAppearance);
            Appearance selectedRow = o.PeekSelectedRowAppearance;
            if (selectedRow != null)
            {
                if (!selectedRow.BackColor.IsEmpty) grid.DefaultCellStyle.SelectionBackColor = selectedRow.BackColor;
                if (!selectedRow.ForeColor.IsEmpty) grid.DefaultCellStyle.SelectionForeColor = selectedRow.ForeColor;
            }
            if (!displayLayout.Appearance.BackColor.IsEmpty) grid.BackgroundColor = displayLayout.Appearance.BackColor;
            grid.EnableHeadersVisualStyles = o.PeekHeaderAppearance == null;

            switch (displayLayout.AutoFitStyle)
            {
                case AutoFitStyle.ResizeAllColumns:
                    grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill;
                    break;
                case AutoFitStyle.ExtendLastColumn:
                    grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
                    DataGridViewColumn last = grid.Columns.GetLastColumn(DataGridViewElementStates.Visible, DataGridViewElementStates.None);
                    foreach (DataGridViewColumn c in grid.Columns) c.AutoSizeMode = c == last ? DataGridViewAutoSizeColumnMode.Fill : DataGridViewAutoSizeColumnMode.NotSet;
                    break;
                default:
                    grid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None;
                    break;
            }
        }

        private void ApplyAppearance(UltraGridOverride o, DataGridViewCellStyle style, Func<UltraGridOverride, Appearance> pick)
        {
            Appearance a = o == null ? null : pick(o);
            a?.ApplyTo(style, Font);
        }

        /// <summary>Sorts the rows by band 0's sorted columns (first one first).</summary>
        internal void ApplySort()
        {
            if (displayLayout.Bands.Count == 0) return;
            UltraGridBand band = displayLayout.Bands[0];
            var sorted = band.SortedColumns.Where(c => c.GridColumn != null && c.GridColumn.DataGridView == grid).ToList();
            foreach (DataGridViewColumn c in grid.Columns) c.HeaderCell.SortGlyphDirection = SortOrder.None;
            if (sorted.Count == 0) return;

            IBindingListView view = ListOf() as IBindingListView;
            if (view != null && view.SupportsAdvancedSorting && sorted.All(c => c.IsBound))
            {
                PropertyDescriptorCollection props = ((ITypedList)view).GetItemProperties(null);
                ListSortDescription[] descriptions = sorted.Select(c => new ListSortDescription(props.Find(c.GridColumn.DataPropertyName, true), c.SortIndicator == SortIndicator.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending)).ToArray();
                view.ApplySort(new ListSortDescriptionCollection(descriptions));
            }
            else if (sorted.Count > 0 && (grid.DataSource == null || ListOf() is IBindingList))
            {
                // Here, when no advanced sort applies, only the first sorted column orders the
                // rows. A bound list that is not an IBindingList is left unsorted, though its
                // headers still get sort glyphs. Infragistics sorts by every sorted column in
                // turn, whatever the list.
                UltraGridColumn first = sorted[0];
                grid.Sort(first.GridColumn, first.SortIndicator == SortIndicator.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending);
            }
            foreach (UltraGridColumn c in sorted)
                c.GridColumn.HeaderCell.SortGlyphDirection = c.SortIndicator == SortIndicator.Descending ? SortOrder.Descending : SortOrder.Ascending;
            rowWrappers.Clear();
        }

        /// <summary>Hides the rows whose cells fail band 0's column filters and shows the others.</summary>
        internal void ApplyFilters()
        {
            if (displayLayout.Bands.Count == 0) return;
            UltraGridBand band = displayLayout.Bands[0];
            List<ColumnFilter> filters = band.ColumnFilters.Cast<ColumnFilter>().Where(f => f.FilterConditions.Count > 0 && f.Column.GridColumn != null).ToList();
            foreach (UltraGridRow row in Rows)
            {
                bool show = filters.All(f => f.MeetsCriteria(row.Cells[f.Column].Value));
                row.IsFilteredOut = !show;
                row.SetVisible(show && !row.HiddenByCode);
            }
        }

        private IList ListOf()
        {
            if (dataSource == null) return null;
            CurrencyManager cm = CurrencyManager;
            return cm?.List;
        }

        internal CurrencyManager BoundCurrencyManager { get { return CurrencyManager; } }

        private CurrencyManager CurrencyManager
        {
            get
            {
                BindingContext context = grid.BindingContext;
                if (context == null || dataSource == null) return null;
                return context[dataSource, dataMember] as CurrencyManager;
            }
        }

        public RowsCollection Rows { get { return rows ?? (rows = new RowsCollection(this)); } }
        public Selected Selected { get { return selected ?? (selected = new Selected(this)); } }

        internal UltraGridRow WrapRow(DataGridViewRow gridRow)
        {
            if (gridRow == null || gridRow.Index < 0 && gridRow.DataGridView != null) return null;
            UltraGridRow row;
            if (!rowWrappers.TryGetValue(gridRow, out row))
                rowWrappers[gridRow] = row = gridRow.DataGridView?.Tag is ChildRowsView childView && gridRow.DataGridView != grid ? new UltraGridRow(this, gridRow, childView) : new UltraGridRow(this, gridRow);
            return row;
        }

        internal IEnumerable<DataGridViewRow> DataRows
        {
            get { return grid.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow); }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public UltraGridRow ActiveRow
        {
            get { DataGridView view = ActiveView; return view.CurrentRow == null || view.CurrentRow.IsNewRow ? null : WrapRow(view.CurrentRow); }
            set
            {
                if (value == null) { if (ActiveView != grid) ActiveView.CurrentCell = null; grid.CurrentCell = null; ActiveView = grid; return; }
                value.Activate();
            }
        }

        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public UltraGridCell ActiveCell
        {
            get
            {
                DataGridViewCell cell = ActiveView.CurrentCell;
                if (cell == null || cell.OwningRow.IsNewRow) return null;
                return WrapRow(cell.OwningRow).Cells[cell.ColumnIndex];
            }
            set
            {
                if (value == null) ActiveRow = null;
                else value.Activate();
            }
        }

        public override string Text { get { return base.Text; } set { base.Text = value; } }

        /// <summary>Adds a row to the bound list (or an unbound row) and makes it active.</summary>
        internal UltraGridRow AddNewRow()
        {
            CurrencyManager cm = CurrencyManager;
            if (cm != null)
            {
                cm.AddNew();
                cm.EndCurrentEdit();
                DataGridViewRow last = grid.Rows.Cast<DataGridViewRow>().LastOrDefault(r => r.DataBoundItem == cm.Current); // a row being added is Mono's new row
                UltraGridRow row = WrapRow(last);
                row?.Activate();
                return row;
            }
            int index = grid.Rows.Add();
            UltraGridRow added = WrapRow(grid.Rows[index]);
            InitializeRow?.Invoke(this, new InitializeRowEventArgs(added, false));
            added.Activate();
            return added;
        }

        /// <summary>Deletes the selected rows after BeforeRowsDeleted, unless it is cancelled.</summary>
        public bool DeleteSelectedRows(bool displayPrompt)
        {
            UltraGridRow[] toDelete = Selected.Rows.Cast<UltraGridRow>().ToArray();
            if (toDelete.Length == 0) return false;
            BeforeRowsDeletedEventArgs e = new BeforeRowsDeletedEventArgs(toDelete, displayPrompt);
            BeforeRowsDeleted?.Invoke(this, e);
            if (e.Cancel) return false;
            if (e.DisplayPromptMsg && MessageBox.Show(this, "Delete " + toDelete.Length + " selected row(s)?", "Delete Rows", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            foreach (UltraGridRow row in toDelete) row.RemoveFromGrid();
            AfterRowsDeleted?.Invoke(this, EventArgs.Empty);
            return true;
        }

        public bool DeleteSelectedRows() { return DeleteSelectedRows(true); }

        /// <summary>Performs a keyboard action on the active row or cell.</summary>
        public bool PerformAction(UltraGridAction action)
        {
            DataGridViewCell cell = grid.CurrentCell;
            List<DataGridViewRow> visible = DataRows.Where(r => r.Visible).ToList();
            int pos = cell == null ? -1 : visible.IndexOf(cell.OwningRow);
            switch (action)
            {
                case UltraGridAction.NextRow:
                case UltraGridAction.BelowCell:
                    return MoveTo(visible, pos + 1, cell);
                case UltraGridAction.PrevRow:
                case UltraGridAction.AboveCell:
                    return MoveTo(visible, pos - 1, cell);
                case UltraGridAction.FirstRowInGrid: return MoveTo(visible, 0, cell);
                case UltraGridAction.LastRowInGrid: return MoveTo(visible, visible.Count - 1, cell);
                case UltraGridAction.EnterEditMode: return grid.BeginEdit(false);
                case UltraGridAction.ExitEditMode: return grid.EndEdit();
                case UltraGridAction.CommitRow: return grid.EndEdit() && CommitCurrentRow();
                case UltraGridAction.UndoCell: return grid.CancelEdit();
                case UltraGridAction.DeleteRows: return DeleteSelectedRows(false);
                case UltraGridAction.DropdownCell:
                    // Opens the active cell's list: the editor is entered first when it is not being edited.
                    if (cell == null || (!ActiveCell.IsInEditMode && !grid.BeginEdit(false))) return false;
                    ActiveCell.DroppedDown = true;
                    return ActiveCell.DroppedDown;
                case UltraGridAction.ToggleCheckbox:
                    if (cell is DataGridViewCheckBoxCell) { ActiveCell.Value = !(cell.Value is bool && (bool)cell.Value); return true; }
                    return false;
                // In this stub, any action not listed above returns false and does nothing.
                // Infragistics performs the other UltraGridAction values where the grid's state
                // allows them.
                default:
                    return false;
            }
        }

        private bool MoveTo(List<DataGridViewRow> visible, int pos, DataGridViewCell cell)
        {
            if (pos < 0 || pos >= visible.Count) return false;
            UltraGridRow row = WrapRow(visible[pos]);
            if (cell != null && visible[pos].Cells[cell.ColumnIndex].Visible) grid.CurrentCell = visible[pos].Cells[cell.ColumnIndex];
            else row.Activate();
            return true;
        }

        internal bool CommitCurrentRow()
        {
            CurrencyManager cm = CurrencyManager;
            if (cm == null) return true;
            // Mono's grid opens an edit of the row as soon as a cell enters edit mode; the control writes no row whose values
            // were not changed, so such an edit is dropped rather than marking the row changed.
            if (cm.Position >= 0 && cm.Position < cm.Count && cm.Current is System.Data.DataRowView view && view.IsEdit && !EditChangesRow(view.Row)) cm.CancelCurrentEdit();
            else if (grid.CurrentRow != null && !RaiseBeforeRowUpdate(grid.CurrentRow)) return false;
            else cm.EndCurrentEdit();
            return true;
        }

        private bool RaiseBeforeRowUpdate(DataGridViewRow row)
        {
            if (BeforeRowUpdate == null || binding || !(row.DataBoundItem is System.Data.DataRowView view) || !view.IsEdit || !EditChangesRow(view.Row)) return true;
            CancelableRowEventArgs args = new CancelableRowEventArgs(WrapRow(row));
            BeforeRowUpdate(this, args);
            return !args.Cancel;
        }

        private static bool EditChangesRow(System.Data.DataRow row)
        {
            if (!row.HasVersion(System.Data.DataRowVersion.Proposed) || !row.HasVersion(System.Data.DataRowVersion.Current)) return true;
            foreach (System.Data.DataColumn c in row.Table.Columns)
                if (!Equals(row[c, System.Data.DataRowVersion.Proposed], row[c, System.Data.DataRowVersion.Current])) return true;
            return false;
        }

        /// <summary>Commits the pending edit of the active cell and row to the data source (a cell in edit mode that the user did not change writes nothing).</summary>
        public void UpdateData()
        {
            if (grid.IsCurrentCellDirty) grid.EndEdit();
            CommitCurrentRow();
        }

        /// <summary>
        /// BeginUpdate here only suspends the DataGridView's layout, so the grid keeps painting
        /// between the two calls. In Infragistics, BeginUpdate holds painting until EndUpdate.
        /// </summary>
        public void BeginUpdate() { grid.SuspendLayout(); }
        public void EndUpdate() { grid.ResumeLayout(); grid.Invalidate(); }
        /// <summary>
        /// The invalidate argument is ignored in this stub, so the grid is always invalidated. In
        /// Infragistics, false ends the update without invalidating the control.
        /// </summary>
        public void EndUpdate(bool invalidate) { EndUpdate(); }

        void ISupportInitialize.BeginInit() { initializing++; }
        void ISupportInitialize.EndInit() { if (--initializing <= 0) { initializing = 0; ApplyLayout(); } }
        /// <summary>Holds layout work until EndInit (as ISupportInitialize).</summary>
        public void BeginInit() { ((ISupportInitialize)this).BeginInit(); }
        public void EndInit() { ((ISupportInitialize)this).EndInit(); }

        protected override void OnCreateControl()
        {
            base.OnCreateControl();
            ApplyLayout();
        }

        /// <summary>The element of a cell (or header, for row -1) under the mouse.</summary>
        private UIElement ElementAt(int rowIndex, int columnIndex)
        {
            if (columnIndex < 0 || rowIndex >= grid.Rows.Count) return null;
            Rectangle r = grid.GetCellDisplayRectangle(columnIndex, rowIndex, false);
            return displayLayout.UIElement.ElementFromPoint(new Point(r.X + grid.Left + r.Width / 2, r.Y + grid.Top + r.Height / 2));
        }

        private void Grid_DataBindingComplete(object sender, DataGridViewBindingCompleteEventArgs e)
        {
            if (binding) return;
            if (e.ListChangedType == ListChangedType.Reset)
            {
                rowWrappers.Clear();
                OnBound(false);
            }
        }

        private void Grid_RowsAdded(object sender, DataGridViewRowsAddedEventArgs e)
        {
            if (binding || InitializeRow == null) return;
            for (int i = e.RowIndex; i < e.RowIndex + e.RowCount && i < grid.Rows.Count; i++)
            {
                DataGridViewRow r = grid.Rows[i];
                if (!r.IsNewRow && r.DataBoundItem != null) InitializeRow(this, new InitializeRowEventArgs(WrapRow(r), false));
            }
        }

        // Mono's grid commits the cell in edit mode whenever it leaves edit mode (the window taking focus, a rebinding), typed
        // in or not, writing to the row the value it reads back from the text shown (which a format may have cut short, e.g. a
        // time without its seconds). The control updates a cell only when the user changed it: such a commit of unchanged text
        // raises no update and writes nothing to the row (TextCell.SetValue); a check box's is undone (the row's value and state
        // are put back) when the edit ends.
        private DataGridViewCell editCell;
        private object editText;
        private DataGridViewCell unchangedCommit;
        private System.Data.DataRow unchangedRow;
        private object unchangedValue;
        private bool unchangedRowWasUnchanged;

        /// <summary>The cell in edit mode and the text it shows (its formatted value when the edit began, or the text last committed).</summary>
        private void RememberEdit(DataGridViewCell cell, object text) { editCell = cell; editText = text ?? cell.FormattedValue; unchangedCommit = null; }

        private void Grid_CellValidatingUnchanged(object sender, DataGridViewCellValidatingEventArgs e)
        {
            unchangedCommit = null;
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || !grid.IsCurrentCellInEditMode) return;
            DataGridViewCell cell = grid.Rows[e.RowIndex].Cells[e.ColumnIndex];
            // A check box's edit starts unchecked where the value is empty: it changes the cell only when the user toggled it.
            if (cell != editCell || !(cell is DataGridViewCheckBoxCell box ? !box.EditingCellValueChanged : Equals(cell.EditedFormattedValue, editText))) return;
            unchangedCommit = cell;
            unchangedRow = (cell.OwningRow.DataBoundItem as System.Data.DataRowView)?.Row;
            unchangedValue = cell.Value;
            unchangedRowWasUnchanged = unchangedRow != null && unchangedRow.RowState == System.Data.DataRowState.Unchanged && !unchangedRow.HasVersion(System.Data.DataRowVersion.Proposed);
        }

        private void UndoUnchangedCommit()
        {
            DataGridViewCell cell = unchangedCommit;
            unchangedCommit = null;
            if (cell == null || unchangedRow == null || cell.DataGridView != grid || !(grid.Columns[cell.ColumnIndex].DataPropertyName is string name) || !unchangedRow.Table.Columns.Contains(name)) return;
            if (unchangedRowWasUnchanged && unchangedRow.RowState == System.Data.DataRowState.Modified) unchangedRow.RejectChanges();
            else if (!Equals(unchangedRow[name], unchangedValue)) unchangedRow[name] = unchangedValue;
        }

        private void Grid_CellValueChanged(object sender, DataGridViewCellEventArgs e)
        {
            if (binding || e.RowIndex < 0 || e.ColumnIndex < 0) return;
            DataGridViewRow r = grid.Rows[e.RowIndex];
            if (r.IsNewRow) return;
            DataGridViewCell changed = r.Cells[e.ColumnIndex];
            if (changed == unchangedCommit) return;
            if (changed == editCell && grid.IsCurrentCellInEditMode) RememberEdit(changed, changed.EditedFormattedValue);
            UltraGridRow row = WrapRow(r);
            AfterCellUpdate?.Invoke(this, new CellEventArgs(row.Cells[e.ColumnIndex]));
            InitializeRow?.Invoke(this, new InitializeRowEventArgs(row, true));
        }

        private void Grid_CellValidating(object sender, DataGridViewCellValidatingEventArgs e)
        {
            if (e.RowIndex < 0 || e.ColumnIndex < 0 || !grid.IsCurrentCellDirty) return;
            if (!InColumnRange(grid.Columns[e.ColumnIndex].Tag as UltraGridColumn, e.FormattedValue)) { e.Cancel = true; return; }
            if (BeforeCellUpdate == null) return;
            DataGridViewRow r = grid.Rows[e.RowIndex];
            if (r.IsNewRow) return;
            BeforeCellUpdateEventArgs args = new BeforeCellUpdateEventArgs(WrapRow(r).Cells[e.ColumnIndex], e.FormattedValue);
            BeforeCellUpdate(this, args);
            if (args.Cancel) { e.Cancel = true; grid.CancelEdit(); }
            else if (!Equals(args.NewValue, e.FormattedValue)) replacedValue = new KeyValuePair<DataGridViewCell, object>(r.Cells[e.ColumnIndex], args.NewValue);
        }

        /// <summary>False when the edited text, read as the type of the column's MinValue/MaxValue, lies outside them.</summary>
        private static bool InColumnRange(UltraGridColumn column, object value)
        {
            if (column == null || (column.MinValue == null && column.MaxValue == null)) return true;
            string text = Convert.ToString(value);
            if (string.IsNullOrWhiteSpace(text)) return true;
            try
            {
                IComparable min = column.MinValue as IComparable, max = column.MaxValue as IComparable;
                if (min != null && min.CompareTo(Convert.ChangeType(text, column.MinValue.GetType())) > 0) return false;
                if (max != null && max.CompareTo(Convert.ChangeType(text, column.MaxValue.GetType())) < 0) return false;
            }
            catch (FormatException) { }
            catch (InvalidCastException) { }
            return true;
        }

        internal void RaiseInitializeRow(UltraGridRow row)
        {
            InitializeRow?.Invoke(this, new InitializeRowEventArgs(row, true));
        }

        internal bool RaiseBeforeCellUpdate(UltraGridCell cell, ref object newValue)
        {
            if (BeforeCellUpdate == null) return true;
            BeforeCellUpdateEventArgs args = new BeforeCellUpdateEventArgs(cell, newValue);
            BeforeCellUpdate(this, args);
            newValue = args.NewValue;
            return !args.Cancel;
        }

        private UltraGridCell CellAt(int rowIndex, int columnIndex)
        {
            if (rowIndex < 0 || columnIndex < 0 || rowIndex >= grid.Rows.Count || grid.Rows[rowIndex].IsNewRow) return null;
            return WrapRow(grid.Rows[rowIndex]).Cells[columnIndex];
        }

        private void Grid_CellClick(object sender, DataGridViewCellEventArgs e)
        {
            UltraGridCell cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell != null) ClickCell?.Invoke(this, new ClickCellEventArgs(cell));
        }

        private void Grid_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            UltraGridCell cell = CellAt(e.RowIndex, e.ColumnIndex);
            if (cell != null && grid.Columns[e.ColumnIndex] is DataGridViewButtonColumn) ClickCellButton?.Invoke(this, new CellEventArgs(cell));
        }

        private void Grid_CellDoubleClick(object sender, DataGridViewCellEventArgs e)
        {
            if (e.RowIndex < 0 || e.RowIndex >= grid.Rows.Count || grid.Rows[e.RowIndex].IsNewRow) return;
            UltraGridRow row = WrapRow(grid.Rows[e.RowIndex]);
            UltraGridCell cell = e.ColumnIndex >= 0 ? row.Cells[e.ColumnIndex] : null;
            if (cell != null) DoubleClickCell?.Invoke(this, new DoubleClickCellEventArgs(cell));
            DoubleClickRow?.Invoke(this, new DoubleClickRowEventArgs(row, cell != null ? RowArea.Cell : RowArea.RowSelectorArea));
        }

        private void Grid_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            DataGridView grid = (DataGridView)sender;
            if (e.ColumnIndex < 0 || e.RowIndex < 0) return;
            UltraGridColumn column = grid.Columns[e.ColumnIndex].Tag as UltraGridColumn;
            UltraGridRow row;
            DataGridViewRow r = grid.Rows[e.RowIndex];
            EmbeddableEditorBase editor = null;
            if (column != null && rowWrappers.TryGetValue(r, out row)) editor = row.Cells[column].Editor;
            editor = editor ?? column?.Editor;
            if (editor?.DataFilter != null && !r.IsNewRow)
            {
                e.Value = editor.ToDisplay(e.Value, WrapRow(r).Cells[column]);
                e.FormattingApplied = true;
            }
            IValueList valueList = (column != null && rowWrappers.TryGetValue(r, out row) ? row.Cells[column].ValueList : column?.ValueList) ?? editor?.ValueList;
            if (valueList != null && e.Value != null && !(e.Value is DBNull))
            {
                int index = -1;
                string text = valueList.GetText(e.Value, ref index);
                if (index >= 0) { e.Value = text; e.FormattingApplied = true; }
            }
            if (rowWrappers.TryGetValue(r, out row)) row.ApplyAppearances(e.CellStyle, e.ColumnIndex);
        }

        /// <summary>Typed text goes back through the editor's data filter to the cell value.</summary>
        private void Grid_CellParsing(object sender, DataGridViewCellParsingEventArgs e)
        {
            if (replacedValue.Key != null && e.RowIndex >= 0 && e.ColumnIndex >= 0 && replacedValue.Key == grid.Rows[e.RowIndex].Cells[e.ColumnIndex])
            {
                // BeforeCellUpdate replaced the typed value.
                e.Value = replacedValue.Value ?? DBNull.Value;
                e.ParsingApplied = true;
                replacedValue = default(KeyValuePair<DataGridViewCell, object>);
                return;
            }
            if (e.ColumnIndex < 0 || e.RowIndex < 0 || !(grid.Columns[e.ColumnIndex].Tag is UltraGridColumn column)) return;
            UltraGridCell cell = WrapRow(grid.Rows[e.RowIndex]).Cells[column];
            EmbeddableEditorBase editor = cell.Editor ?? column.Editor;
            if (editor?.DataFilter == null) return;
            e.Value = editor.FromDisplay(e.Value, cell);
            e.ParsingApplied = true;
        }

        private void Grid_CurrentCellChanged(object sender, EventArgs e)
        {
            if (binding) return;
            int index = grid.CurrentCell?.RowIndex ?? -1;
            if (grid.CurrentCell != null) AfterCellActivate?.Invoke(this, EventArgs.Empty);
            if (index != lastActiveRowIndex)
            {
                lastActiveRowIndex = index;
                if (index >= 0) AfterRowActivate?.Invoke(this, EventArgs.Empty);
            }
        }

        private void Grid_UserDeletingRow(object sender, DataGridViewRowCancelEventArgs e)
        {
            if (BeforeRowsDeleted == null) return;
            BeforeRowsDeletedEventArgs args = new BeforeRowsDeletedEventArgs(new[] { WrapRow(e.Row) }, false);
            BeforeRowsDeleted(this, args);
            e.Cancel = args.Cancel;
        }

        private void Grid_ColumnHeaderMouseClick(object sender, DataGridViewCellMouseEventArgs e)
        {
            if (e.Button != MouseButtons.Left || e.ColumnIndex < 0) return;
            UltraGridColumn column = grid.Columns[e.ColumnIndex].Tag as UltraGridColumn;
            if (column == null || grid.Columns[e.ColumnIndex].SortMode == DataGridViewColumnSortMode.NotSortable) return;
            UltraGridOverride o = displayLayout.Override;
            bool multi = o.HeaderClickAction == HeaderClickAction.SortMulti && (ModifierKeys & Keys.Control) == Keys.Control;
            BeforeSortChangeEventArgs before = new BeforeSortChangeEventArgs(column.Band, column);
            BeforeSortChange?.Invoke(this, before);
            if (before.Cancel) return;
            bool descending = column.SortIndicator == SortIndicator.Ascending;
            if (!multi)
                foreach (UltraGridColumn other in column.Band.SortedColumns.ToArray())
                    if (other != column) { column.Band.SortedColumns.Remove(other); }
            column.Band.SortedColumns.Add(column, descending);
            AfterSortChange?.Invoke(this, new BandEventArgs(column.Band));
        }

        private void Grid_DataError(object sender, DataGridViewDataErrorEventArgs e)
        {
            DataGridView grid = (DataGridView)sender;
            ErrorEventArgs args = new ErrorEventArgs(e.Exception, e.Exception?.Message);
            if (e.RowIndex >= 0 && e.RowIndex < grid.Rows.Count && !grid.Rows[e.RowIndex].IsNewRow)
            {
                UltraGridRow row = WrapRow(grid.Rows[e.RowIndex]);
                UltraGridCell cell = e.ColumnIndex >= 0 && grid.Columns[e.ColumnIndex].Tag is UltraGridColumn column ? row.Cells[column] : null;
                object invalid = grid.IsCurrentCellInEditMode && grid.CurrentCell != null && grid.CurrentCell.RowIndex == e.RowIndex ? grid.EditingControl?.Text : null;
                args.DataErrorInfo = new DataErrorInfo(cell, row, e.Exception, invalid);
            }
            Error?.Invoke(this, args);
            e.ThrowException = false;
            if (Error == null && e.Exception != null && !args.Cancel)
                MessageBox.Show(this, e.Exception.Message, "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { rowWrappers.Clear(); DropChildViews(); }
            base.Dispose(disposing);
        }
    }

    /// <summary>The rows of band 0, or of a child band under one parent row, in display order.</summary>
    public partial class RowsCollection : IEnumerable<UltraGridRow>, IEnumerable
    {
        private readonly UltraGrid grid;
        private readonly UltraGrid.ChildRowsView childView;
        internal RowsCollection(UltraGrid grid) { this.grid = grid; }
        /// <summary>The rows of a child band that a child view shows under their parent row.</summary>
        internal RowsCollection(UltraGrid grid, UltraGrid.ChildRowsView childView) { this.grid = grid; this.childView = childView; }

        private DataGridView view { get { return childView?.View; } }
        private UltraGridBand band { get { return childView?.Band; } }
        private DataGridView View { get { return view ?? grid.GridView; } }
        private IEnumerable<DataGridViewRow> DataRows { get { return view == null ? grid.DataRows : view.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow); } }
        public int Count { get { return DataRows.Count(); } }
        public UltraGridRow this[int index] { get { return grid.WrapRow(DataRows.ElementAt(index)); } }
        public UltraGridBand Band { get { return band ?? grid.DisplayLayout.Bands.EnsureBand0(); } }
        public int VisibleRowCount { get { return DataRows.Count(r => r.Visible); } }
        /// <summary>The height of the area the rows take: the header plus the visible rows.</summary>
        public int CardAreaHeight { get { return View.ColumnHeadersHeight + DataRows.Where(r => r.Visible).Sum(r => r.Height); } }
        public UltraGridRow[] All { get { return this.ToArray(); } }

        /// <summary>The visible row at a position counted among visible rows only, or null.</summary>
        public UltraGridRow GetRowAtVisibleIndex(int visibleIndex)
        {
            DataGridViewRow r = DataRows.Where(x => x.Visible).ElementAtOrDefault(visibleIndex);
            return r == null ? null : grid.WrapRow(r);
        }

        /// <summary>The visible row offset rows away from the given one, or null past either end.</summary>
        public UltraGridRow GetRowAtVisibleIndexOffset(UltraGridRow row, int offset)
        {
            List<DataGridViewRow> visible = DataRows.Where(x => x.Visible).ToList();
            int pos = row == null ? -1 : visible.IndexOf(row.GridRow);
            if (pos < 0) return null;
            int target = pos + offset;
            return target >= 0 && target < visible.Count ? grid.WrapRow(visible[target]) : null;
        }

        public UltraGridRow GetRowWithListIndex(int listIndex)
        {
            return this.FirstOrDefault(r => r.ListIndex == listIndex);
        }

        /// <summary>Redraws the rows, raises InitializeRow again, or reloads them from the data source.</summary>
        public void Refresh(RefreshRow action)
        {
            foreach (UltraGridRow row in this.ToArray()) row.Refresh(action);
            if (action == RefreshRow.ReloadData) View.Refresh();
        }

        /// <summary>
        /// The recursive argument is ignored in this stub, so only the rows of this collection are
        /// refreshed. In Infragistics, true also refreshes their descendant rows.
        /// </summary>
        public void Refresh(RefreshRow action, bool recursive) { Refresh(action); }

        public RowEnumerator GetEnumerator() { return new RowEnumerator(DataRows.Select(r => grid.WrapRow(r)).ToList()); }
        IEnumerator<UltraGridRow> IEnumerable<UltraGridRow>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>Walks a fixed list of rows (taken when the enumerator was made).</summary>
    public class RowEnumerator : IEnumerator<UltraGridRow>
    {
        private readonly List<UltraGridRow> rows;
        private int position = -1;
        internal RowEnumerator(List<UltraGridRow> rows) { this.rows = rows; }
        public UltraGridRow Current { get { return rows[position]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++position < rows.Count; }
        /// <summary>The enumerator itself, so a For Each can run over it.</summary>
        public RowEnumerator GetEnumerator() { return this; }
        public void Reset() { position = -1; }
        public void Dispose() { }
    }

    /// <summary>A row of the grid: its cells, the list object it shows, its state and appearance.</summary>
    public partial class UltraGridRow : SubObjectBase
    {
        private readonly UltraGrid grid;
        private CellsCollection cells;
        private Appearance appearance, cellAppearance;

        internal UltraGridRow(UltraGrid grid, DataGridViewRow gridRow) { this.grid = grid; GridRow = gridRow; }

        /// <summary>A row of a child band, shown by the child view under its parent row.</summary>
        internal UltraGridRow(UltraGrid grid, DataGridViewRow gridRow, UltraGrid.ChildRowsView childView) : this(grid, gridRow) { ChildView = childView; }

        internal DataGridViewRow GridRow { get; }
        /// <summary>The child view that shows the row (null for a row of band 0).</summary>
        internal UltraGrid.ChildRowsView ChildView { get; }
        /// <summary>The DataGridView that shows the row: the grid's own, or its child view's.</summary>
        internal DataGridView View { get { return ChildView?.View ?? grid.GridView; } }
        private IEnumerable<DataGridViewRow> ViewRows { get { return ChildView == null ? grid.DataRows : ChildView.View.Rows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow); } }
        internal bool HiddenByCode { get; private set; }
        public UltraGrid Grid { get { return grid; } }
        public UltraGridBand Band { get { return ChildView?.Band ?? grid.DisplayLayout.Bands.EnsureBand0(); } }
        public RowsCollection ParentCollection { get { return ChildView?.Rows ?? grid.Rows; } }
        public CellsCollection Cells { get { return cells ?? (cells = new CellsCollection(this)); } }
        public object ListObject { get { return GridRow.DataBoundItem is UltraGrid.ValueItem item ? item.Value : GridRow.DataBoundItem; } }
        public int Index { get { return ViewRows.TakeWhile(r => r != GridRow).Count(); } }
        public int ListIndex { get { return GridRow.DataBoundItem == null ? -1 : GridRow.Index; } }
        public int VisibleIndex { get { return GridRow.Visible ? ViewRows.Where(r => r.Visible).TakeWhile(r => r != GridRow).Count() : -1; } }
        /// <summary>
        /// This is fixed at true in this stub, even for a row whose IsAddRow is true. In
        /// Infragistics, a group-by row gives false.
        /// </summary>
        public bool IsDataRow { get { return true; } }
        /// <summary>
        /// This is fixed at false because this stub never groups rows. In Infragistics, the rows
        /// that head a group-by give true.
        /// </summary>
        public bool IsGroupByRow { get { return false; } }
        public bool IsAddRow { get { return GridRow.IsNewRow; } }
        public bool IsActiveRow { get { return grid.ActiveView == View && View.CurrentRow == GridRow; } }
        public bool IsFilteredOut { get; internal set; }
        public int Height { get { return GridRow.Height; } set { GridRow.Height = value; } }

        public bool Selected
        {
            get { return GridRow.Selected; }
            set { GridRow.Selected = value; }
        }

        /// <summary>Hides or shows the row; the active row is deactivated first since the DataGridView can't hide it.</summary>
        public bool Hidden
        {
            get { return !GridRow.Visible; }
            set
            {
                HiddenByCode = value;
                SetVisible(!(value || IsFilteredOut));
            }
        }

        internal void SetVisible(bool visible)
        {
            {
                if (GridRow.Visible == visible) return;
                DataGridView view = View;
                CurrencyManager cm = ChildView == null ? grid.BoundCurrencyManager : ChildView.CurrencyManager;
                if (!visible && (view.CurrentRow == GridRow || (cm != null && cm.Position == GridRow.Index)))
                {
                    // The DataGridView can't hide the row at the binding position: the position
                    // moves to another visible row first, or binding is suspended while hiding.
                    DataGridViewRow other = ViewRows.FirstOrDefault(r => r != GridRow && r.Visible);
                    if (other != null && other.Cells.Cast<DataGridViewCell>().Any(c => c.Visible))
                    {
                        view.CurrentCell = other.Cells.Cast<DataGridViewCell>().First(c => c.Visible);
                        if (cm != null && cm.Position == GridRow.Index) cm.Position = other.Index;
                    }
                    if (cm != null && cm.Position == GridRow.Index)
                    {
                        cm.SuspendBinding();
                        try { GridRow.Visible = visible; }
                        finally { cm.ResumeBinding(); }
                        return;
                    }
                }
                GridRow.Visible = visible;
            }
        }

        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; View.InvalidateRow(GridRow.Index); }
        }

        public Appearance CellAppearance
        {
            get { return cellAppearance ?? (cellAppearance = new Appearance()); }
            set { cellAppearance = value; View.InvalidateRow(GridRow.Index); }
        }

        internal void ApplyAppearances(DataGridViewCellStyle style, int columnIndex)
        {
            appearance?.ApplyTo(style, grid.Font);
            cellAppearance?.ApplyTo(style, grid.Font);
            if (cells != null) cells.PeekAppearance(columnIndex)?.ApplyTo(style, grid.Font);
        }

        /// <summary>Makes the row the active row (current cell in its first visible column).</summary>
        public bool Activate()
        {
            if (GridRow.DataGridView == null) return false;
            if (!GridRow.Visible) return false;
            DataGridViewCell first = GridRow.Cells.Cast<DataGridViewCell>().Where(c => c.Visible).OrderBy(c => c.OwningColumn.DisplayIndex).FirstOrDefault();
            if (first == null) return false;
            View.CurrentCell = first;
            grid.ActiveView = View;
            return true;
        }

        /// <summary>Commits pending changes of the row to its data source.</summary>
        public bool Update()
        {
            if (IsActiveRow && ChildView != null) { View.EndEdit(); return ChildView.CommitCurrentRow(); }
            if (IsActiveRow) { grid.GridView.EndEdit(); return grid.CommitCurrentRow(); }
            return true;
        }

        public void CancelUpdate() { if (IsActiveRow) View.CancelEdit(); }

        /// <summary>Deletes the row from the grid and its data source, after asking when displayPrompt is set.</summary>
        public bool Delete(bool displayPrompt)
        {
            if (displayPrompt && MessageBox.Show(grid, "Delete the selected row?", "Delete Row", MessageBoxButtons.YesNo, MessageBoxIcon.Question) != DialogResult.Yes) return false;
            RemoveFromGrid();
            return true;
        }

        public bool Delete() { return Delete(false); }

        internal void RemoveFromGrid()
        {
            if (GridRow.DataGridView != null && !GridRow.IsNewRow) View.Rows.Remove(GridRow);
        }

        public void Refresh(RefreshRow action)
        {
            if (GridRow.DataGridView == null) return;
            if (action != RefreshRow.RefreshDisplay) grid.RaiseInitializeRow(this);
            View.InvalidateRow(GridRow.Index);
        }

        public void Refresh() { Refresh(RefreshRow.RefreshDisplay); }

        public bool HasNextSibling() { return ViewRows.SkipWhile(r => r != GridRow).Skip(1).Any(); }
        public bool HasPrevSibling() { return ViewRows.TakeWhile(r => r != GridRow).Any(); }
    }

    public class CellsCollection : IEnumerable<UltraGridCell>, IEnumerable
    {
        private readonly UltraGridRow row;
        private readonly Dictionary<UltraGridColumn, UltraGridCell> cells = new Dictionary<UltraGridColumn, UltraGridCell>();
        internal CellsCollection(UltraGridRow row) { this.row = row; }

        public int Count { get { return row.Band.Columns.Count; } }
        public UltraGridCell this[UltraGridColumn column]
        {
            get
            {
                UltraGridCell cell;
                if (!cells.TryGetValue(column, out cell)) cells[column] = cell = new UltraGridCell(row, column);
                return cell;
            }
        }
        public UltraGridCell this[string key] { get { return this[row.Band.Columns[key]]; } }
        public UltraGridCell this[int index]
        {
            get
            {
                DataGridViewColumn gridColumn = row.View.Columns[index];
                UltraGridColumn column = gridColumn.Tag as UltraGridColumn ?? row.Band.Columns[index];
                return this[column];
            }
        }
        public bool Exists(string key) { return row.Band.Columns.Exists(key); }

        internal Appearance PeekAppearance(int columnIndex)
        {
            foreach (KeyValuePair<UltraGridColumn, UltraGridCell> pair in cells)
                if (pair.Key.ColumnIn(row.View)?.Index == columnIndex) return pair.Value.PeekAppearance;
            return null;
        }

        public CellEnumerator GetEnumerator() { return new CellEnumerator(row.Band.Columns.Cast<UltraGridColumn>().Select(c => this[c]).ToList()); }
        IEnumerator<UltraGridCell> IEnumerable<UltraGridCell>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>A cell: the value of one column in one row.</summary>
    public partial class UltraGridCell : SubObjectBase
    {
        private Appearance appearance;
        private Activation? activation;
        private EmbeddableEditorBase editor;
        private EmbeddableEditorBase defaultEditor;

        internal UltraGridCell(UltraGridRow row, UltraGridColumn column) { Row = row; Column = column; }

        public UltraGridRow Row { get; }
        public UltraGridColumn Column { get; }
        public UltraGridBand Band { get { return Column.Band; } }

        private DataGridViewCell GridCell
        {
            get
            {
                if (Row.ChildView != null) return Row.GridRow.Cells[Row.ChildView.ColumnOf(Column).Index];
                if (Column.GridColumn == null || Column.GridColumn.DataGridView == null) Row.Grid.AttachUnboundColumn(Column);
                return Row.GridRow.Cells[Column.GridColumn.Index];
            }
        }

        /// <summary>The cell's value; setting it raises BeforeCellUpdate (which may cancel) and AfterCellUpdate, and writes it to the data source.</summary>
        public object Value
        {
            get { return GridCell.Value ?? DBNull.Value; }
            set
            {
                if (!Row.Grid.RaiseBeforeCellUpdate(this, ref value)) return;
                DataGridViewCell cell = GridCell;
                if (value == null && cell.OwningColumn.DataPropertyName.Length > 0) value = DBNull.Value;
                cell.Value = value;
            }
        }

        /// <summary>The text shown in the cell (after format and value list).</summary>
        public string Text
        {
            get
            {
                DataGridViewCell cell = GridCell;
                object formatted = cell.FormattedValue;
                return formatted == null ? string.Empty : Convert.ToString(formatted);
            }
        }

        /// <summary>The cell's own value list; when unset, its column's.</summary>
        public IValueList ValueList
        {
            get { return valueList ?? Column.ValueList; }
            set { valueList = value; Row.View.InvalidateCell(GridCell); }
        }
        private IValueList valueList;

        /// <summary>The cell's own editor; when unset the column's is used.</summary>
        public EmbeddableEditorBase Editor
        {
            get { return editor; }
            set { editor = value; Row.View.InvalidateCell(GridCell); }
        }

        /// <summary>The editor that shows and edits the cell: its own, the column's, or a text editor.</summary>
        public EmbeddableEditorBase EditorResolved
        {
            get
            {
                EmbeddableEditorBase resolved = editor ?? Column.Editor ?? (defaultEditor ?? (defaultEditor = new EditorWithText()));
                resolved.Cell = this;
                return resolved;
            }
        }

        public Activation Activation
        {
            get { return activation ?? Column.CellActivation; }
            set { activation = value; GridCell.ReadOnly = value != Activation.AllowEdit; }
        }

        public Appearance Appearance
        {
            get { return appearance ?? (appearance = new Appearance()); }
            set { appearance = value; Row.View.InvalidateCell(GridCell); }
        }

        internal Appearance PeekAppearance { get { return appearance; } }

        public bool Selected { get { return GridCell.Selected; } set { GridCell.Selected = value; } }
        public bool IsInEditMode { get { return GridCell.IsInEditMode; } }
        public bool Hidden { get { return Column.Hidden || Row.Hidden; } }
        public bool IsActiveCell { get { return Row.View.CurrentCell == GridCell; } }
        public string ToolTipText { get { return GridCell.ToolTipText; } set { GridCell.ToolTipText = value; } }

        public bool Activate()
        {
            DataGridViewCell cell = GridCell;
            if (!cell.Visible) return false;
            Row.View.CurrentCell = cell;
            Row.Grid.ActiveView = Row.View;
            return true;
        }

        public void Refresh() { Row.View.InvalidateCell(GridCell); }
    }

    /// <summary>The selected rows, cells and columns of the grid.</summary>
    public class Selected
    {
        private readonly UltraGrid grid;
        internal Selected(UltraGrid grid) { this.grid = grid; }
        public SelectedRowsCollection Rows { get { return new SelectedRowsCollection(grid); } }
        public SelectedCellsCollection Cells { get { return new SelectedCellsCollection(grid); } }
        public SelectedColsCollection Columns { get { return new SelectedColsCollection(grid); } }
    }

    public partial class SelectedRowsCollection : IEnumerable<UltraGridRow>, IEnumerable
    {
        private readonly UltraGrid grid;
        internal SelectedRowsCollection(UltraGrid grid) { this.grid = grid; }
        private List<UltraGridRow> Items
        {
            get { return grid.AllDataRows.Where(r => r.Selected).Select(r => grid.WrapRow(r)).ToList(); }
        }
        public int Count { get { return Items.Count; } }
        public UltraGridRow this[int index] { get { return Items[index]; } }
        public UltraGridRow[] All { get { return Items.ToArray(); } }
        /// <summary>
        /// In this stub, clearing the DataGridView's selection drops selected cells as well as
        /// rows. In Infragistics, Selected.Rows.Clear leaves selected cells as they are.
        /// </summary>
        public void Clear() { grid.GridView.ClearSelection(); }
        public void Add(UltraGridRow row) { row.Selected = true; }
        public void AddRange(UltraGridRow[] rows) { foreach (UltraGridRow row in rows) row.Selected = true; }
        public void Remove(UltraGridRow row) { row.Selected = false; }
        public bool Contains(UltraGridRow row) { return row != null && row.Selected; }
        public RowEnumerator GetEnumerator() { return new RowEnumerator(Items); }
        IEnumerator<UltraGridRow> IEnumerable<UltraGridRow>.GetEnumerator() { return GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class SelectedCellsCollection : IEnumerable<UltraGridCell>, IEnumerable
    {
        private readonly UltraGrid grid;
        internal SelectedCellsCollection(UltraGrid grid) { this.grid = grid; }
        private List<UltraGridCell> Items
        {
            get
            {
                return grid.GridView.SelectedCells.Cast<DataGridViewCell>().Where(c => !c.OwningRow.IsNewRow)
                    .OrderBy(c => c.RowIndex).ThenBy(c => c.OwningColumn.DisplayIndex)
                    .Select(c => grid.WrapRow(c.OwningRow).Cells[c.ColumnIndex]).ToList();
            }
        }
        public int Count { get { return Items.Count; } }
        public UltraGridCell this[int index] { get { return Items[index]; } }
        /// <summary>
        /// In this stub, this drops selected rows as well as cells, since it clears the
        /// DataGridView's whole selection. In Infragistics, Selected.Cells.Clear leaves selected
        /// rows as they are.
        /// </summary>
        public void Clear() { grid.GridView.ClearSelection(); }
        public void Add(UltraGridCell cell) { cell.Selected = true; }
        public IEnumerator<UltraGridCell> GetEnumerator() { return Items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    public class SelectedColsCollection : IEnumerable<UltraGridColumn>, IEnumerable
    {
        private readonly UltraGrid grid;
        internal SelectedColsCollection(UltraGrid grid) { this.grid = grid; }
        private List<UltraGridColumn> Items
        {
            get { return grid.GridView.SelectedColumns.Cast<DataGridViewColumn>().Select(c => c.Tag as UltraGridColumn).Where(c => c != null).ToList(); }
        }
        public int Count { get { return Items.Count; } }
        public UltraGridColumn this[int index] { get { return Items[index]; } }
        public void Clear() { foreach (DataGridViewColumn c in grid.GridView.SelectedColumns) c.Selected = false; }
        public IEnumerator<UltraGridColumn> GetEnumerator() { return Items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>The grid's top element: hit tests map a point to header, row selector, row and cell elements.</summary>
    public partial class UltraGridUIElement : UIElement
    {
        private readonly UltraGrid grid;
        public UltraGridUIElement(UltraGrid grid) : base(null) { this.grid = grid; Rect = grid.ClientRectangle; Control = grid; }

        public override UIElement ElementFromPoint(Point point)
        {
            if (!Rect.Contains(point)) return null;
            DataGridView view = grid.GridView;
            Point p = new Point(point.X - view.Left, point.Y - view.Top);
            // A point in the child rows shown below a row is in the child view that shows them; rectangles are the grid's.
            Point offset = new Point(view.Left, view.Top);
            for (DataGridView inner = grid.ChildViewAt(view, p); inner != null; inner = grid.ChildViewAt(view, p))
            {
                p.Offset(-inner.Left, -inner.Top);
                offset.Offset(inner.Left, inner.Top);
                view = inner;
            }
            Func<Rectangle, Rectangle> r = x => new Rectangle(x.X + offset.X, x.Y + offset.Y, x.Width, x.Height);
            DataGridView.HitTestInfo hit = view.HitTest(p.X, p.Y);
            switch (hit.Type)
            {
                case DataGridViewHitTestType.ColumnHeader:
                {
                    UltraGridColumn column = view.Columns[hit.ColumnIndex].Tag as UltraGridColumn;
                    HeaderUIElement header = new HeaderUIElement(this, r(view.GetCellDisplayRectangle(hit.ColumnIndex, -1, false)), column);
                    return header;
                }
                case DataGridViewHitTestType.Cell:
                case DataGridViewHitTestType.RowHeader:
                {
                    DataGridViewRow gridRow = view.Rows[hit.RowIndex];
                    if (gridRow.IsNewRow) return this;
                    UltraGridRow row = grid.WrapRow(gridRow);
                    RowUIElement rowElement = new RowUIElement(this, r(view.GetRowDisplayRectangle(hit.RowIndex, false)), row);
                    if (hit.Type == DataGridViewHitTestType.RowHeader)
                        return new RowSelectorUIElement(rowElement, r(view.GetCellDisplayRectangle(-1, hit.RowIndex, false)), row);
                    UltraGridCell cell = row.Cells[hit.ColumnIndex];
                    CellUIElement cellElement = new CellUIElement(rowElement, r(view.GetCellDisplayRectangle(hit.ColumnIndex, hit.RowIndex, false)), cell);
                    return cellElement.ElementFromPoint(new Point(p.X + offset.X, p.Y + offset.Y)) ?? cellElement;
                }
                default:
                    return this;
            }
        }
    }

    /// <summary>A column header; its context is the column.</summary>
    public class HeaderUIElement : UIElement
    {
        public HeaderUIElement(UIElement parent, Rectangle rect, UltraGridColumn column) : base(parent, rect, column, column?.Header)
        {
            if (column != null) new TextUIElement(this, rect, column.Header.Caption);
        }
        public ColumnHeader Header { get { return GetContext(typeof(ColumnHeader)) as ColumnHeader; } }
    }

    /// <summary>A row; its context is the row.</summary>
    public class RowUIElement : UIElement
    {
        public RowUIElement(UIElement parent, Rectangle rect, UltraGridRow row) : base(parent, rect, row) { }
        public UltraGridRow Row { get { return GetContext(typeof(UltraGridRow)) as UltraGridRow; } }
    }

    public class RowSelectorUIElement : UIElement
    {
        public RowSelectorUIElement(UIElement parent, Rectangle rect, UltraGridRow row) : base(parent, rect, row) { }
    }

    /// <summary>A cell; its context is the cell and its column, its parent is the row.</summary>
    public class CellUIElement : UIElement
    {
        public CellUIElement(UIElement parent, Rectangle rect, UltraGridCell cell) : base(parent, rect, cell, cell.Column)
        {
            Image image = (cell.PeekAppearance?.Image ?? cell.Column.CellAppearance.Image) as Image;
            if (image != null) new ImageUIElement(this, image) { Rect = rect };
        }
        public UltraGridCell Cell { get { return GetContext(typeof(UltraGridCell)) as UltraGridCell; } }
    }

    /// <summary>The card area of a band shown in card view.</summary>
    public class CardAreaUIElement : UIElement
    {
        public CardAreaUIElement(UIElement parent) : base(parent) { }
    }
}
