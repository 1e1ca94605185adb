// Stands in for the layout objects of Infragistics.Win.UltraWinGrid (Infragistics' UltraGrid):
// DisplayLayout, Override, GroupByBox, bands and columns. Settings are stored and pushed onto the
// DataGridView that UltraGrid hosts.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>Area above the grid that shows grouped-by columns; kept as settings.</summary>
    public class GroupByBox : SubObjectBase
    {
        private Appearance appearance, bandLabelAppearance, promptAppearance;
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public Appearance BandLabelAppearance { get { return bandLabelAppearance ?? (bandLabelAppearance = new Appearance()); } set { bandLabelAppearance = value; } }
        public Appearance PromptAppearance { get { return promptAppearance ?? (promptAppearance = new Appearance()); } set { promptAppearance = value; } }
        public UIElementBorderStyle BorderStyle { get; set; }
        /// <summary>
        /// The group-by box starts hidden in this stub, while in Infragistics it shows until Hidden
        /// is set to true.
        /// </summary>
        public bool Hidden { get; set; } = true;
        public string Prompt { get; set; }
    }

    /// <summary>Behaviour and appearance settings of a layout or band; the grid applies them to its DataGridView.</summary>
    public partial class UltraGridOverride : SubObjectBase
    {
        internal event EventHandler Changed;
        private void Set<T>(ref T field, T value) { field = value; Changed?.Invoke(this, EventArgs.Empty); }

        private Appearance activeCellAppearance, activeRowAppearance, cardAreaAppearance, cellAppearance, groupByRowAppearance, headerAppearance, rowAppearance, rowAlternateAppearance, templateAddRowAppearance, selectedRowAppearance, selectedCellAppearance, rowSelectorAppearance;
        private Appearance A(ref Appearance a) { return a ?? (a = new Appearance()); }
        public Appearance ActiveCellAppearance { get { return A(ref activeCellAppearance); } set { Set(ref activeCellAppearance, value); } }
        public Appearance ActiveRowAppearance { get { return A(ref activeRowAppearance); } set { Set(ref activeRowAppearance, value); } }
        public Appearance CardAreaAppearance { get { return A(ref cardAreaAppearance); } set { Set(ref cardAreaAppearance, value); } }
        public Appearance CellAppearance { get { return A(ref cellAppearance); } set { Set(ref cellAppearance, value); } }
        public Appearance GroupByRowAppearance { get { return A(ref groupByRowAppearance); } set { Set(ref groupByRowAppearance, value); } }
        public Appearance HeaderAppearance { get { return A(ref headerAppearance); } set { Set(ref headerAppearance, value); } }
        public Appearance RowAppearance { get { return A(ref rowAppearance); } set { Set(ref rowAppearance, value); } }
        public Appearance RowAlternateAppearance { get { return A(ref rowAlternateAppearance); } set { Set(ref rowAlternateAppearance, value); } }
        public Appearance TemplateAddRowAppearance { get { return A(ref templateAddRowAppearance); } set { Set(ref templateAddRowAppearance, value); } }
        public Appearance SelectedRowAppearance { get { return A(ref selectedRowAppearance); } set { Set(ref selectedRowAppearance, value); } }
        public Appearance SelectedCellAppearance { get { return A(ref selectedCellAppearance); } set { Set(ref selectedCellAppearance, value); } }
        public Appearance RowSelectorAppearance { get { return A(ref rowSelectorAppearance); } set { Set(ref rowSelectorAppearance, value); } }
        internal Appearance PeekCellAppearance { get { return cellAppearance; } }
        internal Appearance PeekHeaderAppearance { get { return headerAppearance; } }
        internal Appearance PeekRowAppearance { get { return rowAppearance; } }
        internal Appearance PeekRowAlternateAppearance { get { return rowAlternateAppearance; } }
        internal Appearance PeekSelectedRowAppearance { get { return selectedRowAppearance ?? activeRowAppearance; } }

        private AllowAddNew allowAddNew; private DefaultableBoolean allowDelete, allowUpdate, rowSelectors;
        private CellClickAction cellClickAction; private HeaderClickAction headerClickAction;
        private SelectType selectTypeCell, selectTypeCol, selectTypeRow;
        public AllowAddNew AllowAddNew { get { return allowAddNew; } set { Set(ref allowAddNew, value); } }
        public DefaultableBoolean AllowDelete { get { return allowDelete; } set { Set(ref allowDelete, value); } }
        public DefaultableBoolean AllowUpdate { get { return allowUpdate; } set { Set(ref allowUpdate, value); } }
        public DefaultableBoolean RowSelectors { get { return rowSelectors; } set { Set(ref rowSelectors, value); } }
        /// <summary>
        /// This setting and the plain ones from BorderStyleCell down are only stored. They raise no
        /// Changed, so setting one does not make the grid apply its layout again. In Infragistics,
        /// such a change shows on the grid at once.
        /// </summary>
        public DefaultableBoolean AllowRowFiltering { get; set; }
        public CellClickAction CellClickAction { get { return cellClickAction; } set { Set(ref cellClickAction, value); } }
        public HeaderClickAction HeaderClickAction { get { return headerClickAction; } set { Set(ref headerClickAction, value); } }
        public SelectType SelectTypeCell { get { return selectTypeCell; } set { Set(ref selectTypeCell, value); } }
        public SelectType SelectTypeCol { get { return selectTypeCol; } set { Set(ref selectTypeCol, value); } }
        public SelectType SelectTypeRow { get { return selectTypeRow; } set { Set(ref selectTypeRow, value); } }
        public UIElementBorderStyle BorderStyleCell { get; set; }
        public UIElementBorderStyle BorderStyleRow { get; set; }
        public HeaderStyle HeaderStyle { get; set; }
        public int CellPadding { get; set; } = -1;
        public int CellSpacing { get; set; } = -1;
        public int DefaultRowHeight { get; set; } = -1;
        public RowSelectorHeaderStyle RowSelectorHeaderStyle { get; set; }
        public ShowExpansionIndicator ExpansionIndicator { get; set; }
        public DefaultableBoolean CellMultiLine { get; set; }
        public ButtonDisplayStyle ButtonStyle { get; set; }
    }

    /// <summary>The grid's layout: bands, override settings, appearances and the element tree.</summary>
    public partial class UltraGridLayout : KeyedSubObjectBase
    {
        private readonly UltraGrid grid;
        private Appearance appearance;
        private UltraGridOverride overrideSettings;
        private GroupByBox groupByBox;
        private BandsCollection bands;

        /// <summary>Sizes the cards of the bands shown as cards to their contents (the columns of the visible rows; hidden columns too when asked).</summary>
        public void PerformAutoResizeCards(bool sizeHiddenColumns = false)
        {
            foreach (UltraGridBand band in Bands)
                if (band.CardView) band.PerformAutoResizeColumns(sizeHiddenColumns, PerformAutoSizeType.VisibleRows);
        }
        private ValueListsCollection valueLists;
        private AppearancesCollection appearances;
        private AutoFitStyle autoFitStyle;

        internal UltraGridLayout(UltraGrid grid) { this.grid = grid; }
        public UltraGridLayout() { }

        public UltraGrid Grid { get { return grid; } }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; grid?.ApplyLayout(); } }
        public UltraGridOverride Override
        {
            get
            {
                if (overrideSettings == null) { overrideSettings = new UltraGridOverride(); overrideSettings.Changed += (s, e) => grid?.ApplyLayout(); }
                return overrideSettings;
            }
        }
        public GroupByBox GroupByBox { get { return groupByBox ?? (groupByBox = new GroupByBox()); } }
        public BandsCollection Bands { get { return bands ?? (bands = new BandsCollection(this)); } }
        /// <summary>The bands the designer saved; the same collection as Bands.</summary>
        public BandsCollection BandsSerializer { get { return Bands; } }
        public ValueListsCollection ValueLists { get { return valueLists ?? (valueLists = new ValueListsCollection()); } }
        public AppearancesCollection Appearances { get { return appearances ?? (appearances = new AppearancesCollection()); } }
        public AutoFitStyle AutoFitStyle { get { return autoFitStyle; } set { autoFitStyle = value; grid?.ApplyLayout(); } }
        public UIElementBorderStyle BorderStyle { get; set; }
        public int MaxColScrollRegions { get; set; }
        public int MaxRowScrollRegions { get; set; }
        public ScrollBounds ScrollBounds { get; set; }
        public ScrollStyle ScrollStyle { get; set; }
        public Scrollbars Scrollbars { get; set; }
        public ViewStyle ViewStyle { get; set; }
        public ViewStyleBand ViewStyleBand { get; set; }
        public DefaultableBoolean CaptionVisible { get; set; }
        public int InterBandSpacing { get; set; }
        public RowsCollection Rows { get { return grid?.Rows; } }
        public UltraGridUIElement UIElement { get { return grid == null ? null : new UltraGridUIElement(grid); } }
    }

    public partial class BandsCollection : KeyedSubObjectsCollectionBase<UltraGridBand>
    {
        private readonly UltraGridLayout layout;
        internal BandsCollection(UltraGridLayout layout) { this.layout = layout; }
        public UltraGridLayout Layout { get { return layout; } }
        public UltraGridBand Add(UltraGridBand band) { band.Layout = layout; band.Index = Count; InternalAdd(band); return band; }
        internal UltraGridBand EnsureBand0()
        {
            if (Count == 0) Add(new UltraGridBand("Band 0", -1));
            return this[0];
        }
    }

    /// <summary>One level of the data shown by the grid; band 0 is the rows of the data source.</summary>
    public partial class UltraGridBand : KeyedSubObjectBase
    {
        private ColumnsCollection columns;
        private UltraGridOverride overrideSettings;
        private SortedColumnsCollection sortedColumns;
        private ColumnFiltersCollection columnFilters;
        private bool colHeadersVisible = true;

        public UltraGridBand(string key, int parentIndex) : base(key) { ParentIndex = parentIndex; }
        public UltraGridBand() { }

        public UltraGridLayout Layout { get; internal set; }
        public int Index { get; internal set; }
        public int ParentIndex { get; }
        public UltraGridBand ParentBand { get { return ParentIndex >= 0 && Layout != null ? Layout.Bands[ParentIndex] : null; } }
        public ColumnsCollection Columns { get { return columns ?? (columns = new ColumnsCollection(this)); } }
        public UltraGridOverride Override
        {
            get
            {
                if (overrideSettings == null) { overrideSettings = new UltraGridOverride(); overrideSettings.Changed += (s, e) => Layout?.Grid?.ApplyLayout(); }
                return overrideSettings;
            }
        }
        internal UltraGridOverride PeekOverride { get { return overrideSettings; } }
        public SortedColumnsCollection SortedColumns { get { return sortedColumns ?? (sortedColumns = new SortedColumnsCollection(this)); } }
        public ColumnFiltersCollection ColumnFilters { get { return columnFilters ?? (columnFilters = new ColumnFiltersCollection(this)); } }
        public bool Hidden { get; set; }
        public bool CardView { get; set; }
        public bool ColHeadersVisible { get { return colHeadersVisible; } set { colHeadersVisible = value; Layout?.Grid?.ApplyLayout(); } }
        public UltraGrid Grid { get { return Layout?.Grid; } }

        /// <summary>Sizes the columns to their contents (of the visible rows or all rows), with or without the header.</summary>
        public void PerformAutoResizeColumns(bool sizeHiddenColumns, PerformAutoSizeType autoSizeType, bool includeHeader)
        {
            foreach (UltraGridColumn column in Columns)
                if (sizeHiddenColumns || !column.Hidden) column.PerformAutoResize(autoSizeType, includeHeader);
        }

        public void PerformAutoResizeColumns(bool sizeHiddenColumns, PerformAutoSizeType autoSizeType)
        {
            PerformAutoResizeColumns(sizeHiddenColumns, autoSizeType, true);
        }

        /// <summary>Adds a new row to the band's data source and returns it.</summary>
        public UltraGridRow AddNew() { return Grid?.AddNewRow(); }
    }

    public partial class ColumnHeader : SubObjectBase, Layout.ILayoutItem
    {
        private readonly UltraGridColumn column;
        private string caption;
        private int visiblePosition = -1;
        private Appearance appearance;
        internal ColumnHeader(UltraGridColumn column) { this.column = column; }
        public UltraGridColumn Column { get { return column; } }
        public string Caption
        {
            get { return caption ?? column.Key; }
            set { caption = value; if (column.GridColumn != null) column.GridColumn.HeaderText = Caption; }
        }
        public int VisiblePosition
        {
            get { return column.GridColumn != null ? column.GridColumn.DisplayIndex : visiblePosition; }
            set
            {
                visiblePosition = value;
                DataGridViewColumn c = column.GridColumn;
                if (c != null && value >= 0 && c.DataGridView != null) c.DisplayIndex = Math.Min(value, c.DataGridView.Columns.Count - 1);
            }
        }
        internal int StoredVisiblePosition { get { return visiblePosition; } }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
        public string ToolTipText { get { return column.GridColumn?.ToolTipText; } set { if (column.GridColumn != null) column.GridColumn.ToolTipText = value; } }
        public bool Fixed { get; set; }
    }

    /// <summary>A column of a band; its settings are held here and shown by the DataGridViewColumn bound to it.</summary>
    public partial class UltraGridColumn : KeyedSubObjectBase, Layout.ILayoutItem
    {
        private ColumnHeader header;
        private Appearance cellAppearance;
        private bool hidden;
        private int width = -1;
        private string format;
        private Activation cellActivation = Activation.AllowEdit;
        private SortIndicator sortIndicator;
        private IValueList valueList;
        private string nullText;
        private EmbeddableEditorBase editor;

        public UltraGridColumn(string key) : base(key) { }

        public UltraGridBand Band { get; internal set; }
        public DataGridViewColumn GridColumn { get; private set; }
        public int Index { get { return Band == null ? -1 : Band.Columns.IndexOf(this); } }
        public ColumnHeader Header { get { return header ?? (header = new ColumnHeader(this)); } }
        public bool IsBound { get { return GridColumn != null && !string.IsNullOrEmpty(GridColumn.DataPropertyName); } }
        public Type DataType { get { return GridColumn?.ValueType ?? typeof(string); } set { if (GridColumn != null) GridColumn.ValueType = value; } }

        public bool Hidden
        {
            get { return hidden; }
            set { hidden = value; if (GridColumn != null) GridColumn.Visible = !value; }
        }

        public int Width
        {
            get { return GridColumn != null ? GridColumn.Width : Math.Max(width, 0); }
            set { width = value; if (GridColumn != null && value > 0) { SettingWidth = true; try { GridColumn.Width = value; } finally { SettingWidth = false; } } }
        }
        /// <summary>While code sets the width (no user resize: AfterRowLayoutItemResized is not raised).</summary>
        internal bool SettingWidth { get; private set; }

        public int MinWidth { get; set; }
        public int MaxWidth { get; set; }

        public string Format
        {
            get { return format; }
            set { format = value; if (GridColumn != null) GridColumn.DefaultCellStyle.Format = value; }
        }

        public IFormatProvider FormatInfo { get; set; }

        public string NullText
        {
            get { return nullText; }
            set { nullText = value; if (GridColumn != null) GridColumn.DefaultCellStyle.NullValue = value; }
        }

        public Activation CellActivation
        {
            get { return cellActivation; }
            set { cellActivation = value; if (GridColumn != null) GridColumn.ReadOnly = value != Activation.AllowEdit; }
        }

        public Appearance CellAppearance
        {
            get { return cellAppearance ?? (cellAppearance = new Appearance()); }
            set { cellAppearance = value; Apply(); }
        }

        public SortIndicator SortIndicator
        {
            get { return sortIndicator; }
            set
            {
                sortIndicator = value;
                if (Band != null)
                {
                    if (value == SortIndicator.Ascending || value == SortIndicator.Descending) Band.SortedColumns.Add(this, value == SortIndicator.Descending);
                    else Band.SortedColumns.Remove(this);
                }
            }
        }

        internal void SetSortIndicator(SortIndicator value) { sortIndicator = value; }

        public IValueList ValueList
        {
            get { return valueList; }
            set { valueList = value; GridColumn?.DataGridView?.InvalidateColumn(GridColumn.Index); }
        }

        /// <summary>The editor that shows and edits the column's cells (its data filter converts their values).</summary>
        public EmbeddableEditorBase Editor
        {
            get { return editor; }
            set { editor = value; GridColumn?.DataGridView?.InvalidateColumn(GridColumn.Index); }
        }

        public ColumnStyle Style { get; set; }
        public CellClickAction CellClickAction { get; set; }
        public ButtonDisplayStyle ButtonDisplayStyle { get; set; }
        public ColumnAutoSizeMode AutoSizeMode { get; set; }
        public AutoSizeEdit AutoSizeEdit { get; set; }
        public DefaultableBoolean CellMultiLine { get; set; }
        public string MaskInput { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskDataMode { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskDisplayMode { get; set; }
        public Infragistics.Win.UltraWinMaskedEdit.MaskMode MaskClipMode { get; set; }
        public string RegexPattern { get; set; }
        /// <summary>The smallest and largest value a cell of the column takes; an edit outside them is refused (Nothing: no limit).</summary>
        public object MinValue { get; set; }
        public object MaxValue { get; set; }
        public object DefaultCellValue { get; set; }
        public int FieldLen { get; set; }
        public bool TabStop { get; set; } = true;
        public DefaultableBoolean AllowRowFiltering { get; set; }

        /// <summary>Ties the column to the DataGridViewColumn that shows it and pushes the stored settings onto it.</summary>
        internal void Attach(DataGridViewColumn gridColumn)
        {
            GridColumn = gridColumn;
            ApplyTo(gridColumn);
        }

        /// <summary>The column of a view that shows the column's cells: its own, or the one a child view made for it.</summary>
        internal DataGridViewColumn ColumnIn(DataGridView view)
        {
            if (GridColumn != null && GridColumn.DataGridView == view) return GridColumn;
            return view.Columns.Cast<DataGridViewColumn>().FirstOrDefault(c => c.Tag == this);
        }

        /// <summary>Pushes the stored settings onto a DataGridViewColumn that shows the column (its own, or a child view's).</summary>
        internal void ApplyTo(DataGridViewColumn gridColumn)
        {
            gridColumn.Tag = this;
            if (header != null && header.Caption != null) gridColumn.HeaderText = header.Caption;
            header?.ShowCaption();
            gridColumn.Visible = !hidden;
            if (width > 0) gridColumn.Width = width;
            if (format != null) gridColumn.DefaultCellStyle.Format = format;
            if (nullText != null) gridColumn.DefaultCellStyle.NullValue = nullText;
            gridColumn.ReadOnly = cellActivation != Activation.AllowEdit;
            ApplyMaxLength(gridColumn);
            if (header != null && header.StoredVisiblePosition >= 0 && gridColumn.DataGridView != null)
                gridColumn.DisplayIndex = Math.Min(header.StoredVisiblePosition, gridColumn.DataGridView.Columns.Count - 1);
            if (cellAppearance != null) cellAppearance.ApplyTo(gridColumn.DefaultCellStyle, gridColumn.DataGridView?.Font);
        }

        internal void Detach() { GridColumn = null; }

        private void Apply()
        {
            if (GridColumn != null && cellAppearance != null)
                cellAppearance.ApplyTo(GridColumn.DefaultCellStyle, GridColumn.DataGridView?.Font);
        }

        /// <summary>Sizes the column to its contents.</summary>
        public void PerformAutoResize(PerformAutoSizeType autoSizeType, bool includeHeader)
        {
            if (GridColumn == null || GridColumn.DataGridView == null) return;
            DataGridViewAutoSizeColumnMode mode = autoSizeType == PerformAutoSizeType.AllRowsInBand
                ? (includeHeader ? DataGridViewAutoSizeColumnMode.AllCells : DataGridViewAutoSizeColumnMode.AllCellsExceptHeader)
                : (includeHeader ? DataGridViewAutoSizeColumnMode.DisplayedCells : DataGridViewAutoSizeColumnMode.DisplayedCellsExceptHeader);
            GridColumn.DataGridView.AutoResizeColumn(GridColumn.Index, mode);
        }

        public void PerformAutoResize(PerformAutoSizeType autoSizeType) { PerformAutoResize(autoSizeType, true); }
        public void PerformAutoResize() { PerformAutoResize(PerformAutoSizeType.VisibleRows, true); }
    }

    public partial class ColumnsCollection : KeyedSubObjectsCollectionBase<UltraGridColumn>
    {
        private readonly UltraGridBand band;
        internal ColumnsCollection(UltraGridBand band) { this.band = band; }
        public UltraGridBand Band { get { return band; } }

        /// <summary>Adds an unbound column that the grid shows after its bound ones.</summary>
        public UltraGridColumn Add(string key) { return Add(key, key); }

        public UltraGridColumn Add(string key, string caption)
        {
            UltraGridColumn column = new UltraGridColumn(key);
            column.Header.Caption = caption;
            Add(column);
            band.Grid?.AttachUnboundColumn(column);
            return column;
        }

        internal void Add(UltraGridColumn column) { column.Band = band; InternalAdd(column); }

        public void AddRange(object[] columns)
        {
            foreach (object o in columns)
            {
                UltraGridColumn column = (UltraGridColumn)o;
                if (!Exists(column.Key)) Add(column);
            }
        }

        public void Remove(UltraGridColumn column)
        {
            if (column.GridColumn != null && !column.IsBound) column.GridColumn.DataGridView?.Columns.Remove(column.GridColumn);
            InternalRemove(column);
        }

        public void Remove(string key) { if (Exists(key)) Remove(this[key]); }

        internal UltraGridColumn Find(string key, bool create)
        {
            UltraGridColumn column = base.Find(key);
            if (column == null && create) { column = new UltraGridColumn(key); Add(column); }
            return column;
        }
    }

    /// <summary>The columns a band is sorted by, in order; changing it sorts the grid.</summary>
    public partial class SortedColumnsCollection : KeyedSubObjectsCollectionBase<UltraGridColumn>
    {
        private readonly UltraGridBand band;
        internal SortedColumnsCollection(UltraGridBand band) { this.band = band; }

        public int Add(UltraGridColumn column, bool descending) { return Add(column, descending, false); }

        /// <summary>
        /// The groupBy argument is ignored here, so the column is only added to the sort. In
        /// Infragistics, true also groups the band's rows by that column.
        /// </summary>
        public int Add(UltraGridColumn column, bool descending, bool groupBy)
        {
            if (!items.Contains(column)) items.Add(column);
            column.SetSortIndicator(descending ? SortIndicator.Descending : SortIndicator.Ascending);
            band.Grid?.ApplySort();
            return items.IndexOf(column);
        }

        public int Add(string key, bool descending) { return Add(band.Columns[key], descending); }
        public int Add(string key, bool descending, bool groupBy) { return Add(band.Columns[key], descending, groupBy); }
        public void Remove(string key) { UltraGridColumn column = Find(key); if (column != null) Remove(column); }

        public void Remove(UltraGridColumn column)
        {
            if (items.Remove(column)) { column.SetSortIndicator(SortIndicator.None); band.Grid?.ApplySort(); }
        }

        public void Clear()
        {
            foreach (UltraGridColumn column in items) column.SetSortIndicator(SortIndicator.None);
            items.Clear();
            band.Grid?.ApplySort();
        }

        /// <summary>
        /// The regroup argument is ignored here and the current sort is simply applied again. In
        /// Infragistics, true also rebuilds the group-by rows.
        /// </summary>
        public void RefreshSort(bool regroup) { band.Grid?.ApplySort(); }
    }

    /// <summary>A condition a cell value must meet for its row to show.</summary>
    public class FilterCondition : SubObjectBase
    {
        public FilterCondition(FilterComparisionOperator comparisionOperator, object compareValue) { ComparisionOperator = comparisionOperator; CompareValue = compareValue; }
        public FilterComparisionOperator ComparisionOperator { get; set; }
        public object CompareValue { get; set; }

        public bool MeetsCriteria(object value)
        {
            string text = value == null || value is DBNull ? string.Empty : Convert.ToString(value);
            string compareText = CompareValue == null || CompareValue is DBNull ? string.Empty : Convert.ToString(CompareValue);
            int cmp = Compare(value, CompareValue);
            switch (ComparisionOperator)
            {
                case FilterComparisionOperator.Equals: return cmp == 0;
                case FilterComparisionOperator.NotEquals: return cmp != 0;
                case FilterComparisionOperator.LessThan: return cmp < 0;
                case FilterComparisionOperator.LessThanOrEqualTo: return cmp <= 0;
                case FilterComparisionOperator.GreaterThan: return cmp > 0;
                case FilterComparisionOperator.GreaterThanOrEqualTo: return cmp >= 0;
                case FilterComparisionOperator.StartsWith: return text.StartsWith(compareText, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.DoesNotStartWith: return !text.StartsWith(compareText, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.EndsWith: return text.EndsWith(compareText, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.DoesNotEndWith: return !text.EndsWith(compareText, StringComparison.OrdinalIgnoreCase);
                case FilterComparisionOperator.Contains: return text.IndexOf(compareText, StringComparison.OrdinalIgnoreCase) >= 0;
                case FilterComparisionOperator.DoesNotContain: return text.IndexOf(compareText, StringComparison.OrdinalIgnoreCase) < 0;
                case FilterComparisionOperator.Like: return Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(text, compareText, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.NotLike: return !Microsoft.VisualBasic.CompilerServices.LikeOperator.LikeString(text, compareText, Microsoft.VisualBasic.CompareMethod.Text);
                case FilterComparisionOperator.Match: return System.Text.RegularExpressions.Regex.IsMatch(text, compareText, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                case FilterComparisionOperator.DoesNotMatch: return !System.Text.RegularExpressions.Regex.IsMatch(text, compareText, System.Text.RegularExpressions.RegexOptions.IgnoreCase);
                default: return true;
            }
        }

        private static int Compare(object a, object b)
        {
            bool aNull = a == null || a is DBNull, bNull = b == null || b is DBNull;
            if (aNull || bNull) return aNull == bNull ? 0 : (aNull ? -1 : 1);
            if (a is IComparable && a.GetType() == b.GetType()) return ((IComparable)a).CompareTo(b);
            double da, db;
            if (double.TryParse(Convert.ToString(a), out da) && double.TryParse(Convert.ToString(b), out db)) return da.CompareTo(db);
            DateTime ta, tb;
            if (a is DateTime || b is DateTime)
                if (DateTime.TryParse(Convert.ToString(a), out ta) && DateTime.TryParse(Convert.ToString(b), out tb)) return ta.CompareTo(tb);
            return string.Compare(Convert.ToString(a), Convert.ToString(b), StringComparison.OrdinalIgnoreCase);
        }
    }

    public class FilterConditionsCollection : List<FilterCondition>
    {
        private readonly ColumnFilter owner;
        internal FilterConditionsCollection(ColumnFilter owner) { this.owner = owner; }
        public new FilterCondition Add(FilterCondition condition) { base.Add(condition); owner.Changed(); return condition; }
        public FilterCondition Add(FilterComparisionOperator comparisionOperator, object compareValue) { return Add(new FilterCondition(comparisionOperator, compareValue)); }
        public new void Clear() { base.Clear(); owner.Changed(); }
    }

    /// <summary>The filter on one column: rows whose cell fails it are hidden.</summary>
    public class ColumnFilter : SubObjectBase
    {
        private readonly UltraGridBand band;
        internal ColumnFilter(UltraGridBand band, UltraGridColumn column) { this.band = band; Column = column; FilterConditions = new FilterConditionsCollection(this); }
        public UltraGridColumn Column { get; }
        public FilterConditionsCollection FilterConditions { get; }
        public FilterLogicalOperator LogicalOperator { get; set; }
        internal void Changed() { band.Grid?.ApplyFilters(); }
        public void ClearFilterConditions() { FilterConditions.Clear(); }

        public bool MeetsCriteria(object value)
        {
            if (FilterConditions.Count == 0) return true;
            if (LogicalOperator == FilterLogicalOperator.Or) return FilterConditions.Exists(c => c.MeetsCriteria(value));
            return FilterConditions.TrueForAll(c => c.MeetsCriteria(value));
        }
    }

    public class ColumnFiltersCollection : System.Collections.IEnumerable
    {
        private readonly UltraGridBand band;
        private readonly Dictionary<UltraGridColumn, ColumnFilter> filters = new Dictionary<UltraGridColumn, ColumnFilter>();
        internal ColumnFiltersCollection(UltraGridBand band) { this.band = band; }
        public ColumnFilter this[UltraGridColumn column]
        {
            get
            {
                ColumnFilter filter;
                if (!filters.TryGetValue(column, out filter)) filters[column] = filter = new ColumnFilter(band, column);
                return filter;
            }
        }
        public ColumnFilter this[string key] { get { return this[band.Columns[key]]; } }
        public int Count { get { return filters.Count; } }
        public void ClearAllFilters()
        {
            foreach (ColumnFilter filter in filters.Values) filter.FilterConditions.Clear();
        }
        public System.Collections.IEnumerator GetEnumerator() { return filters.Values.GetEnumerator(); }
    }
}
