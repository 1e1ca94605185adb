// Stands in for more of Infragistics.Win.UltraWinGrid (Infragistics' data grid): summaries
// (sums, counts, averages... of a band's column, listed below the grid), the data error details,
// header check boxes, the row scroll region, the column's editor control, the grid events
// raised around activation, editing, selection, dragging, column moves and resizes, and a row's
// child bands, parent row and expansion (Grid.Bands.cs shows the child rows).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Win.UltraWinGrid
{
    public enum SummaryType { Sum, Average, Minimum, Maximum, Count, Formula, Custom }
    public enum SummaryPosition { Left, Center, Right, UseSummaryPositionColumn }
    [Flags] public enum SummaryDisplayAreas { None = 0, Top = 1, TopFixed = 2, Bottom = 4, BottomFixed = 8, InGroupByRows = 16, GroupByRowsFooter = 32, Default = 64 }
    public enum AllowRowSummaries { Default, False, True, SingleSummary, BasedOnDataType, SingleSummaryBasedOnDataType }
    public enum HeaderCheckBoxVisibility { Default, Never, Always, WhenUsingCheckEditor }
    public enum HeaderCheckBoxSynchronization { Default, None, Band, RowsCollection }
    public enum HeaderCheckBoxAlignment { Default, Left, Right, Top, Bottom, Center }
    public enum UpdateMode { OnCellChange, OnRowChange, OnUpdate, OnCellChangeOrLostFocus, OnRowChangeOrLostFocus }
    public enum PosChanged { Moved, Swapped, Sized, HiddenStateChanged }

    /// <summary>A summary of one column of a band.</summary>
    public class SummarySettings : Shared.KeyedSubObjectBase
    {
        internal SummarySettings(string key, SummaryType type, UltraGridColumn sourceColumn, SummaryPosition position) : base(key)
        {
            SummaryType = type;
            SourceColumn = sourceColumn;
            SummaryPosition = position;
        }

        public SummaryType SummaryType { get; set; }
        public UltraGridColumn SourceColumn { get; set; }
        public SummaryPosition SummaryPosition { get; set; }
        /// <summary>The text shown; "{0}" takes the value.</summary>
        public string DisplayFormat { get; set; }
        public Appearance Appearance { get; } = new Appearance();

        /// <summary>The summary of the source column's values over the rows (DBNull and empty cells are left out).</summary>
        internal object Compute(IEnumerable<UltraGridRow> rows)
        {
            List<object> values = rows.Select(r => r.Cells[SourceColumn].Value).Where(v => v != null && !(v is DBNull) && !(v is string s && s.Length == 0)).ToList();
            switch (SummaryType)
            {
                case SummaryType.Count: return values.Count;
                case SummaryType.Sum: return Numbers(values).Sum();
                case SummaryType.Average: return Numbers(values).Count == 0 ? (object)DBNull.Value : Numbers(values).Average();
                case SummaryType.Minimum: return values.Count == 0 ? DBNull.Value : values.Min();
                case SummaryType.Maximum: return values.Count == 0 ? DBNull.Value : values.Max();
                default: return DBNull.Value;
            }
        }

        /// <summary>The values that are numbers; a sum or average leaves the others out (the summary menus put a Sum on their summary
        /// band's first column only to show the caption "Totals" there, and that column may hold GUIDs).</summary>
        private static List<decimal> Numbers(List<object> values)
        {
            var numbers = new List<decimal>();
            foreach (object v in values)
            {
                try { numbers.Add(Convert.ToDecimal(v, CultureInfo.InvariantCulture)); }
                catch (Exception e) when (e is InvalidCastException || e is FormatException) { }
            }
            return numbers;
        }

        internal string Format(object value)
        {
            string format = DisplayFormat ?? (SummaryType + " = {0}");
            return string.Format(CultureInfo.CurrentCulture, format, value is DBNull ? string.Empty : value);
        }
    }

    public class SummarySettingsCollection : Shared.KeyedSubObjectsCollectionBase<SummarySettings>
    {
        private readonly UltraGridBand band;
        internal SummarySettingsCollection(UltraGridBand band) { this.band = band; }

        public SummarySettings Add(string key, SummaryType summaryType, UltraGridColumn sourceColumn, SummaryPosition summaryPosition)
        {
            SummarySettings settings = new SummarySettings(key, summaryType, sourceColumn, summaryPosition);
            InternalAdd(settings);
            band.Grid?.ShowSummaries();
            return settings;
        }

        public SummarySettings Add(SummaryType summaryType, UltraGridColumn sourceColumn)
        {
            return Add(null, summaryType, sourceColumn, SummaryPosition.UseSummaryPositionColumn);
        }

        public void Remove(SummarySettings settings) { InternalRemove(settings); band.Grid?.ShowSummaries(); }
        public void Clear() { InternalClear(); band.Grid?.ShowSummaries(); }
    }

    /// <summary>The value of one summary over a rows collection.</summary>
    public class SummaryValue
    {
        internal SummaryValue(SummarySettings settings, object value) { SummarySettings = settings; Value = value; }
        public SummarySettings SummarySettings { get; }
        public object Value { get; }
        public string SummaryText { get { return SummarySettings.Format(Value); } }
    }

    public class SummaryValuesCollection : IEnumerable<SummaryValue>, IEnumerable
    {
        private readonly List<SummaryValue> values;
        internal SummaryValuesCollection(List<SummaryValue> values) { this.values = values; }
        public int Count { get { return values.Count; } }
        public SummaryValue this[int index] { get { return values[index]; } }
        public SummaryValue this[string key] { get { return values.First(v => string.Equals(v.SummarySettings.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        public IEnumerator<SummaryValue> GetEnumerator() { return values.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>What went wrong when the grid could not take a value.</summary>
    public class DataErrorInfo
    {
        internal DataErrorInfo(UltraGridCell cell, UltraGridRow row, Exception exception, object invalidValue)
        {
            Cell = cell;
            Row = row;
            Exception = exception;
            InvalidValue = invalidValue;
        }

        public UltraGridCell Cell { get; }
        public UltraGridRow Row { get; }
        public Exception Exception { get; }
        public object InvalidValue { get; }
    }

    public partial class ErrorEventArgs
    {
        public DataErrorInfo DataErrorInfo { get; internal set; }
    }

    /// <summary>A child band of a row: its rows under that row (read from the data source when first asked for).</summary>
    public class UltraGridChildBand
    {
        internal UltraGridChildBand(UltraGridBand band, UltraGridRow parentRow) { Band = band; ParentRow = parentRow; }
        public UltraGridBand Band { get; }
        public RowsCollection Rows { get { return ParentRow.Grid.ChildViewOf(ParentRow, Band).Rows; } }
        public string Key { get { return Band.Key; } }
        public UltraGridRow ParentRow { get; }
    }

    public class ChildBandsCollection : IEnumerable<UltraGridChildBand>, IEnumerable
    {
        private readonly List<UltraGridChildBand> bands;
        internal ChildBandsCollection() : this(new List<UltraGridChildBand>()) { }
        internal ChildBandsCollection(List<UltraGridChildBand> bands) { this.bands = bands; }
        public int Count { get { return bands.Count; } }
        public UltraGridChildBand this[int index] { get { return bands[index]; } }
        public UltraGridChildBand this[UltraGridBand band] { get { return bands.First(b => b.Band == band); } }
        public UltraGridChildBand this[string key] { get { return bands.First(b => string.Equals(b.Band.Key, key, StringComparison.OrdinalIgnoreCase)); } }
        /// <summary>The first row of the first child band that has rows, or null.</summary>
        public UltraGridRow FirstRow { get { return bands.Select(b => b.Rows.FirstOrDefault()).FirstOrDefault(r => r != null); } }
        public IEnumerator<UltraGridChildBand> GetEnumerator() { return bands.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }
    }

    /// <summary>The scrolling part of the grid's rows.</summary>
    public partial class RowScrollRegion
    {
        private readonly UltraGrid grid;
        internal RowScrollRegion(UltraGrid grid) { this.grid = grid; }

        /// <summary>The first row shown at the top.</summary>
        public UltraGridRow FirstRow
        {
            get
            {
                int index = grid.GridView.FirstDisplayedScrollingRowIndex;
                return index < 0 || index >= grid.GridView.Rows.Count || grid.GridView.Rows[index].IsNewRow ? null : grid.WrapRow(grid.GridView.Rows[index]);
            }
            set { if (value != null && value.GridRow.Visible) grid.GridView.FirstDisplayedScrollingRowIndex = value.GridRow.Index; }
        }

        public void ScrollRowIntoView(UltraGridRow row)
        {
            if (row != null && row.ChildView != null) { ScrollRowIntoView(row.ParentRow); return; }
            if (row == null || !row.GridRow.Visible) return;
            DataGridView view = grid.GridView;
            if (!view.Rows[row.GridRow.Index].Displayed) view.FirstDisplayedScrollingRowIndex = row.GridRow.Index;
        }
    }

    public class AfterColPosChangedEventArgs : EventArgs
    {
        public AfterColPosChangedEventArgs(PosChanged posChanged, ColumnHeader[] columnHeaders) { PosChanged = posChanged; ColumnHeaders = columnHeaders; }
        public PosChanged PosChanged { get; }
        public ColumnHeader[] ColumnHeaders { get; }
    }

    public class BeforeHeaderCheckStateChangedEventArgs : CancelEventArgs
    {
        public BeforeHeaderCheckStateChangedEventArgs(UltraGridColumn column, CheckState newCheckState, CheckState currentCheckState) { Column = column; NewCheckState = newCheckState; CurrentCheckState = currentCheckState; }
        public UltraGridColumn Column { get; }
        public CheckState NewCheckState { get; set; }
        public CheckState CurrentCheckState { get; }
        public bool IsCancelable { get { return true; } }
    }

    public class AfterHeaderCheckStateChangedEventArgs : EventArgs
    {
        public AfterHeaderCheckStateChangedEventArgs(UltraGridColumn column, RowsCollection rows) { Column = column; Rows = rows; }
        public UltraGridColumn Column { get; }
        public RowsCollection Rows { get; }
    }

    public class AfterRowLayoutItemResizedEventArgs : EventArgs
    {
        public AfterRowLayoutItemResizedEventArgs(Layout.ILayoutItem rowLayoutItem) { RowLayoutItem = rowLayoutItem; }
        public Layout.ILayoutItem RowLayoutItem { get; }
    }

    public delegate void AfterColPosChangedEventHandler(object sender, AfterColPosChangedEventArgs e);
    public delegate void BeforeHeaderCheckStateChangedEventHandler(object sender, BeforeHeaderCheckStateChangedEventArgs e);
    public delegate void AfterHeaderCheckStateChangedEventHandler(object sender, AfterHeaderCheckStateChangedEventArgs e);
    public delegate void AfterRowLayoutItemResizedEventHandler(object sender, AfterRowLayoutItemResizedEventArgs e);

    public partial class UltraGridOverride
    {
        public SummaryDisplayAreas SummaryDisplayArea { get; set; } = SummaryDisplayAreas.Default;
        public AllowRowSummaries AllowRowSummaries { get; set; }
        public DefaultableBoolean SummaryFooterCaptionVisible { get; set; }
        /// <summary>Resets CellClickAction to its default.</summary>
        public void ResetCellClickAction() { CellClickAction = CellClickAction.Default; }
    }

    public partial class UltraGridBand
    {
        private SummarySettingsCollection summaries;
        public SummarySettingsCollection Summaries { get { return summaries ?? (summaries = new SummarySettingsCollection(this)); } }
        internal SummarySettingsCollection PeekSummaries { get { return summaries; } }
        public string SummaryFooterCaption { get; set; }
    }

    public partial class ColumnHeader
    {
        private CheckState checkState = CheckState.Unchecked;
        public UltraGridBand Band { get { return column.Band; } }
        /// <summary>Whether the header shows a check box (its state before the caption).</summary>
        public HeaderCheckBoxVisibility CheckBoxVisibility { get { return checkBoxVisibility; } set { checkBoxVisibility = value; ShowCaption(); } }
        private HeaderCheckBoxVisibility checkBoxVisibility;
        /// <summary>With None, the check box does not change the column's cells (the handlers do).</summary>
        public HeaderCheckBoxSynchronization CheckBoxSynchronization { get; set; }
        public HeaderCheckBoxAlignment CheckBoxAlignment { get; set; }
        public CheckState CheckState { get { return checkState; } }

        internal bool ShowsCheckBox { get { return CheckBoxVisibility == HeaderCheckBoxVisibility.Always; } }

        /// <summary>Toggles the check box: BeforeHeaderCheckStateChanged may cancel; the cells follow unless synchronization is None.</summary>
        internal void ToggleCheckBox(UltraGrid grid)
        {
            CheckState next = checkState == CheckState.Checked ? CheckState.Unchecked : CheckState.Checked;
            BeforeHeaderCheckStateChangedEventArgs before = new BeforeHeaderCheckStateChangedEventArgs(column, next, checkState);
            grid.OnBeforeHeaderCheckStateChanged(before);
            if (before.Cancel) return;
            checkState = before.NewCheckState;
            if (CheckBoxSynchronization != HeaderCheckBoxSynchronization.None)
                foreach (UltraGridRow row in grid.Rows) row.Cells[column].Value = checkState == CheckState.Checked;
            ShowCaption();
            grid.OnAfterHeaderCheckStateChanged(new AfterHeaderCheckStateChangedEventArgs(column, grid.Rows));
        }

        internal void ShowCaption()
        {
            if (column.GridColumn == null) return;
            column.GridColumn.HeaderText = ShowsCheckBox ? (checkState == CheckState.Checked ? "[x] " : "[ ] ") + Caption : Caption;
        }
    }

    public partial class UltraGridColumn
    {
        private Appearance cellButtonAppearance;
        /// <summary>An editor whose drop-down button opens under the column's cells when they are clicked.</summary>
        public Control EditorControl { get; set; }
        public Appearance CellButtonAppearance { get { return cellButtonAppearance ?? (cellButtonAppearance = new Appearance()); } set { cellButtonAppearance = value; } }
        /// <summary>Whether the user may not resize the column.</summary>
        public bool LockedWidth
        {
            get { return GridColumn != null ? GridColumn.Resizable == DataGridViewTriState.False : lockedWidth; }
            set { lockedWidth = value; if (GridColumn != null) GridColumn.Resizable = value ? DataGridViewTriState.False : DataGridViewTriState.NotSet; }
        }
        private bool lockedWidth;
        public CellDisplayStyle CellDisplayStyle { get; set; }
        /// <summary>Whether a multi-line cell of the column shows a vertical scroll bar.</summary>
        public bool VertScrollBar { get; set; }
    }

    public partial class UltraGridCell
    {
        private CellDisplayStyle? cellDisplayStyle;

        /// <summary>The value list the cell uses: its column's, or that of its editor.</summary>
        public IValueList ValueListResolved { get { return ValueList ?? (editor ?? Column.Editor)?.ValueList; } }
        /// <summary>The value the cell had before the edit in progress.</summary>
        public object OriginalValue { get { return GridCell.Value ?? DBNull.Value; } }
        public bool CanEnterEditMode { get { return Activation == Activation.AllowEdit && !Row.View.ReadOnly && !GridCell.OwningColumn.ReadOnly; } }
        /// <summary>Whether the list of the cell's drop-down editor is open.</summary>
        public bool DroppedDown
        {
            get { return IsInEditMode && Row.View.EditingControl is ComboBox combo && combo.DroppedDown; }
            set { if (IsInEditMode && Row.View.EditingControl is ComboBox combo) combo.DroppedDown = value; }
        }
        public CellDisplayStyle CellDisplayStyle { get { return cellDisplayStyle ?? Column.CellDisplayStyle; } set { cellDisplayStyle = value; } }

        /// <summary>Drops the edit in progress, keeping the original value; raises AfterCellCancelUpdate.</summary>
        public void CancelUpdate()
        {
            if (!IsInEditMode) return;
            Row.View.CancelEdit();
            Row.View.EndEdit();
            Row.Grid.OnAfterCellCancelUpdate(this);
        }
    }

    public partial class UltraGridRow
    {
        private static readonly ChildBandsCollection NoChildBands = new ChildBandsCollection();

        public string GetCellText(UltraGridColumn column) { return Cells[column].Text; }
        public object GetCellValue(UltraGridColumn column) { return Cells[column].Value; }
        public object GetCellValue(string columnKey) { return Cells[columnKey].Value; }
        /// <summary>Whether an appearance has been set or asked for on this row.</summary>
        public bool HasAppearance { get { return appearance != null; } }
        public bool HasCell(UltraGridColumn column) { return column != null && column.Band == Band; }
        public bool HasCell(string columnKey) { return Band.Columns.Exists(columnKey); }
        /// <summary>The bands below the row's band whose rows the row's data row holds (a row of an UltraDataSource); none for other rows.</summary>
        public ChildBandsCollection ChildBands
        {
            get
            {
                List<UltraGridBand> bands = grid.ChildBandsOf(this);
                return bands.Count == 0 ? NoChildBands : new ChildBandsCollection(bands.Select(b => new UltraGridChildBand(b, this)).ToList());
            }
        }
        /// <summary>The row the row is a child row of (null for a row of band 0).</summary>
        public UltraGridRow ParentRow { get { return ChildView?.ParentRow; } }
        /// <summary>Whether any child band of the row has rows.</summary>
        public bool HasChild() { return HasChild(false); }
        public bool HasChild(bool excludeHidden) { return ChildBands.Any(b => excludeHidden ? b.Rows.VisibleRowCount > 0 : b.Rows.Count > 0); }
        public bool HasParent() { return ParentRow != null; }
        /// <summary>The text that stands for the row (in exports): the cells' texts of its visible columns.</summary>
        public string Description
        {
            get { return description ?? string.Join(" ", Band.Columns.Cast<UltraGridColumn>().Where(c => !c.Hidden).Select(c => Cells[c].Text).Where(t => t.Length > 0)); }
            set { description = value; }
        }
        private string description;
        /// <summary>
        /// Expanding raises the grid's BeforeRowExpanded, which may cancel it (a handler may add the child bands); an
        /// expanded row shows the rows of its child bands beneath it, a collapsed one hides them.
        /// </summary>
        public bool Expanded
        {
            get { return grid.IsExpanded(this); }
            set
            {
                if (value == Expanded) return;
                if (value && !grid.RaiseBeforeRowExpanded(this)) return;
                grid.SetExpanded(this, value);
            }
        }
        public bool IsExpanded { get { return Expanded; } }
        /// <summary>Expands the row and, below it, every row of its child bands.</summary>
        public void ExpandAll()
        {
            Expanded = true;
            if (!Expanded) return;
            foreach (UltraGridChildBand band in ChildBands)
                foreach (UltraGridRow row in band.Rows) row.ExpandAll();
        }
        /// <summary>Collapses the row and the child rows shown below it.</summary>
        public void CollapseAll()
        {
            foreach (UltraGridRow row in grid.ShownChildRowsOf(this)) row.CollapseAll();
            Expanded = false;
        }
        /// <summary>Whether the row's data is gone (deleted from its list).</summary>
        public bool IsDeleted { get { return GridRow.DataGridView == null || GridRow.Index < 0 || (ListObject is System.Data.DataRowView view && (view.Row.RowState == System.Data.DataRowState.Deleted || view.Row.RowState == System.Data.DataRowState.Detached)); } }
        public bool IsTemplateAddRow { get { return IsAddRow; } }
        /// <summary>Keeps the row frozen at the top while the others scroll.</summary>
        public bool Fixed { get { return GridRow.Frozen; } set { GridRow.Frozen = value; } }
        public Activation Activation
        {
            get { return GridRow.ReadOnly ? Activation.NoEdit : Activation.AllowEdit; }
            set { GridRow.ReadOnly = value != Activation.AllowEdit; }
        }
        public bool Activated { get { return IsActiveRow; } }
        public int RowSpacingBefore { get { return GridRow.DividerHeight; } set { } }
        public int RowSpacingAfter { get { return GridRow.DividerHeight; } set { GridRow.DividerHeight = Math.Max(value, 0); } }
    }

    public partial class RowsCollection
    {
        /// <summary>The band's summaries over these rows.</summary>
        public SummaryValuesCollection SummaryValues
        {
            get
            {
                SummarySettingsCollection settings = Band.PeekSummaries;
                List<SummaryValue> values = settings == null ? new List<SummaryValue>() : settings.Select(s => new SummaryValue(s, s.Compute(this))).ToList();
                return new SummaryValuesCollection(values);
            }
        }

        /// <summary>The row whose child rows these are (null for the rows of band 0).</summary>
        public UltraGridRow ParentRow { get; }
        public void CopyTo(UltraGridRow[] array, int index) { this.ToArray().CopyTo(array, index); }
    }

    public partial class UltraGrid
    {
        private RowScrollRegion scrollRegion;
        private Label summaryFooter;
        private UltraGridRow[] lastSelection = new UltraGridRow[0];
        private bool restoringSelection;
        private Point dragStart = Point.Empty;
        private bool dragRaised;

        public event CancelableCellEventHandler BeforeCellActivate;
        public event RowEventHandler BeforeRowActivate;
        public event CancelableCellEventHandler BeforeCellListDropDown;
        public event CellEventHandler AfterCellListCloseUp;
        public event CellEventHandler AfterCellCancelUpdate;
        public event AfterColPosChangedEventHandler AfterColPosChanged;
        public event CancelEventHandler BeforeCellDeactivate;
        public event BeforeHeaderCheckStateChangedEventHandler BeforeHeaderCheckStateChanged;
        public event AfterHeaderCheckStateChangedEventHandler AfterHeaderCheckStateChanged;
        public event AfterRowLayoutItemResizedEventHandler AfterRowLayoutItemResized;
        public event BeforeSelectChangeEventHandler BeforeSelectChange;
        /// <summary>Raised when the user starts dragging the selected rows; the handler starts the drag and drop.</summary>
        public event CancelEventHandler SelectionDrag;

        /// <summary>When edits are written to the data source; on a cell change, each change is written at once.</summary>
        public UpdateMode UpdateMode { get; set; } = UpdateMode.OnRowChangeOrLostFocus;
        /// <summary>Ends the edit of the active cell when the grid loses the focus.</summary>
        public bool ExitEditModeOnLeave { get; set; } = true;
        public RowScrollRegion ActiveRowScrollRegion { get { return scrollRegion ?? (scrollRegion = new RowScrollRegion(this)); } }

        /// <summary>Binds the data source again, so the rows show its present content.</summary>
        public void DataBind()
        {
            object source = DataSource;
            DataSource = null;
            DataSource = source;
        }

        /// <summary>The grid keeps no undo history of its own, so there is nothing to drop.</summary>
        public void ClearUndoHistory() { }

        internal void OnBeforeHeaderCheckStateChanged(BeforeHeaderCheckStateChangedEventArgs e) { BeforeHeaderCheckStateChanged?.Invoke(this, e); }
        internal void OnAfterHeaderCheckStateChanged(AfterHeaderCheckStateChangedEventArgs e) { AfterHeaderCheckStateChanged?.Invoke(this, e); }
        internal void OnAfterCellCancelUpdate(UltraGridCell cell) { AfterCellCancelUpdate?.Invoke(this, new CellEventArgs(cell)); }

        /// <summary>Hooks the events above to the DataGridView; called once from the constructor.</summary>
        private void HookMoreEvents()
        {
            DataGridView view = grid;
            view.CellEnter += (s, e) =>
            {
                if (binding || e.RowIndex < 0 || e.ColumnIndex < 0 || view.Rows[e.RowIndex].IsNewRow) return;
                UltraGridCell cell = WrapRow(view.Rows[e.RowIndex]).Cells[e.ColumnIndex];
                if (BeforeCellActivate != null)
                {
                    CancelableCellEventArgs args = new CancelableCellEventArgs(cell);
                    BeforeCellActivate(this, args);
                    if (args.Cancel) { BeginInvoke((Action)(() => { if (view.CurrentCell != null && view.CurrentCell.RowIndex == e.RowIndex && view.CurrentCell.ColumnIndex == e.ColumnIndex) view.CurrentCell = null; })); return; }
                }
                if (cell.EditorControlResolved is EditorControlBase editor && editor.FirstDropDownButton is DropDownEditorButton button && cell.CanEnterEditMode)
                {
                    Rectangle r = view.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
                    BeginInvoke((Action)(() => editor.DropDownButton(button, cell, view.RectangleToScreen(r))));
                }
            };
            view.RowEnter += (s, e) => { if (!binding && e.RowIndex >= 0 && e.RowIndex < view.Rows.Count && !view.Rows[e.RowIndex].IsNewRow) BeforeRowActivate?.Invoke(this, new RowEventArgs(WrapRow(view.Rows[e.RowIndex]))); };
            view.CellValidating += (s, e) =>
            {
                if (binding || BeforeCellDeactivate == null) return;
                CancelEventArgs args = new CancelEventArgs();
                BeforeCellDeactivate(this, args);
                if (args.Cancel) e.Cancel = true;
            };
            view.EditingControlShowing += (s, e) =>
            {
                if (!(e.Control is ComboBox combo) || view.CurrentCell == null) return;
                combo.DropDown -= Combo_DropDown;
                combo.DropDownClosed -= Combo_DropDownClosed;
                combo.DropDown += Combo_DropDown;
                combo.DropDownClosed += Combo_DropDownClosed;
            };
            view.CellBeginEdit += ValueListCell_BeginEdit;
            view.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Escape && view.IsCurrentCellInEditMode && ActiveCell != null) ActiveCell.CancelUpdate();
            };
            view.CurrentCellDirtyStateChanged += (s, e) =>
            {
                if (view.IsCurrentCellDirty && (UpdateMode == UpdateMode.OnCellChange || UpdateMode == UpdateMode.OnCellChangeOrLostFocus))
                    view.CommitEdit(DataGridViewDataErrorContexts.Commit);
            };
            view.Leave += (s, e) => { if (ExitEditModeOnLeave && view.IsCurrentCellInEditMode) view.EndEdit(); };
            view.ColumnDisplayIndexChanged += (s, e) =>
            {
                if (binding || !(e.Column.Tag is UltraGridColumn column)) return;
                AfterColPosChanged?.Invoke(this, new AfterColPosChangedEventArgs(PosChanged.Moved, new[] { column.Header }));
            };
            view.ColumnWidthChanged += (s, e) =>
            {
                // Only a user's resize (a drag of the header divider) raises it, not a width the grid or code sets.
                if (binding || !(e.Column.Tag is UltraGridColumn column) || column.SettingWidth || Control.MouseButtons == MouseButtons.None) return;
                AfterRowLayoutItemResized?.Invoke(this, new AfterRowLayoutItemResizedEventArgs(column));
            };
            view.ColumnHeaderMouseClick += (s, e) =>
            {
                if (e.Button == MouseButtons.Left && e.ColumnIndex >= 0 && view.Columns[e.ColumnIndex].Tag is UltraGridColumn column && column.Header.ShowsCheckBox)
                    column.Header.ToggleCheckBox(this);
            };
            view.SelectionChanged += (s, e) =>
            {
                if (binding || restoringSelection) return;
                UltraGridRow[] now = view.SelectedRows.Cast<DataGridViewRow>().Where(r => !r.IsNewRow).Select(WrapRow).ToArray();
                if (BeforeSelectChange != null)
                {
                    BeforeSelectChangeEventArgs args = new BeforeSelectChangeEventArgs(typeof(UltraGridRow), Selected);
                    BeforeSelectChange(this, args);
                    if (args.Cancel)
                    {
                        restoringSelection = true;
                        try
                        {
                            view.ClearSelection();
                            foreach (UltraGridRow r in lastSelection) if (r.GridRow.DataGridView == view) r.GridRow.Selected = true;
                        }
                        finally { restoringSelection = false; }
                        return;
                    }
                }
                lastSelection = now;
            };
            view.MouseDown += (s, e) => { dragStart = e.Button == MouseButtons.Left ? e.Location : Point.Empty; dragRaised = false; };
            view.MouseMove += (s, e) =>
            {
                if (e.Button != MouseButtons.Left || dragStart == Point.Empty || dragRaised || SelectionDrag == null) return;
                Size drag = SystemInformation.DragSize;
                if (Math.Abs(e.X - dragStart.X) < drag.Width && Math.Abs(e.Y - dragStart.Y) < drag.Height) return;
                DataGridView.HitTestInfo hit = view.HitTest(dragStart.X, dragStart.Y);
                if (hit.RowIndex < 0 || !view.Rows[hit.RowIndex].Selected) return;
                dragRaised = true;
                SelectionDrag(this, new CancelEventArgs());
            };
            view.DataBindingComplete += (s, e) => ShowSummaries();
            view.CellValueChanged += (s, e) => { if (!binding) ShowSummaries(); };
        }

        private void Combo_DropDown(object sender, EventArgs e)
        {
            UltraGridCell cell = ActiveCell;
            if (cell == null || BeforeCellListDropDown == null) return;
            CancelableCellEventArgs args = new CancelableCellEventArgs(cell);
            BeforeCellListDropDown(this, args);
            if (args.Cancel) BeginInvoke((Action)(() => ((ComboBox)sender).DroppedDown = false));
        }

        private void Combo_DropDownClosed(object sender, EventArgs e)
        {
            UltraGridCell cell = ActiveCell;
            if (cell != null) AfterCellListCloseUp?.Invoke(this, new CellEventArgs(cell));
        }

        /// <summary>
        /// A cell with a value list (its own or its column's) is edited as the real grid's drop-down: its list drops down below
        /// the cell (BeforeCellListDropDown may cancel that) and the item the user picks is the cell's value. Only a DropDown
        /// column also takes typed text; any other takes no typing.
        /// </summary>
        private void ValueListCell_BeginEdit(object sender, DataGridViewCellCancelEventArgs e)
        {
            if (e.Cancel || !(grid.Columns[e.ColumnIndex].Tag is UltraGridColumn column)) return;
            UltraGridCell cell = WrapRow(grid.Rows[e.RowIndex]).Cells[column];
            if (!(cell.ValueList is ValueList list) || column.Style == ColumnStyle.DropDown) return;
            e.Cancel = true;
            CancelableCellEventArgs args = new CancelableCellEventArgs(cell);
            BeforeCellListDropDown?.Invoke(this, args);
            if (args.Cancel) return;
            list.Activate(new CellListOwner(cell, list));
            int index = -1;
            list.GetText(cell.Value, ref index);
            Rectangle r = grid.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
            BeginInvoke((Action)(() => list.DropDown(grid.RectangleToScreen(r), index, null)));
        }

        /// <summary>The cell whose list is dropped down: the item picked is written to it (as a user's edit, with its cell events).</summary>
        private sealed class CellListOwner : IValueListOwner
        {
            private readonly UltraGridCell cell;
            private readonly ValueList list;
            public CellListOwner(UltraGridCell cell, ValueList list) { this.cell = cell; this.list = list; }
            public Control Control { get { return cell.Row.Grid; } }
            public Control EditControl { get { return cell.Row.Grid.GridView; } }
            public void OnSelectedItemChanged() { }
            public void OnSelectionChangeCommitted() { if (list.SelectedItem != null) cell.Value = list.SelectedItem.DataValue; }
            public void OnCloseUp() { list.DeActivate(this); }
        }

        /// <summary>Lists band 0's summaries (over its rows) in a line below the grid.</summary>
        internal void ShowSummaries()
        {
            SummarySettingsCollection settings = DisplayLayout.Bands.Count > 0 ? DisplayLayout.Bands[0].PeekSummaries : null;
            if (settings == null || settings.Count == 0)
            {
                if (summaryFooter != null) summaryFooter.Visible = false;
                return;
            }
            if (summaryFooter == null)
            {
                summaryFooter = new Label { Dock = DockStyle.Bottom, AutoSize = false, Height = 18, TextAlign = ContentAlignment.MiddleRight };
                Controls.Add(summaryFooter);
            }
            UltraGridBand band = DisplayLayout.Bands[0];
            string caption = band.SummaryFooterCaption;
            string values = string.Join("    ", Rows.SummaryValues.Select(v => v.SummaryText));
            summaryFooter.Text = string.IsNullOrEmpty(caption) ? values : caption + "    " + values;
            summaryFooter.Visible = true;
        }
    }
}
