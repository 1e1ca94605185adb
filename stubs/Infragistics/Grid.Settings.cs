// Stands in for the column, row and header behaviour settings of Infragistics.Win.UltraWinGrid
// (Infragistics' data grid) that the client's forms set on a layout or its override: column
// moving, swapping and sizing, row sizing, the row selector width and style, group-by row
// spacing, header placement, fixed headers, row connectors and tab navigation; a column inserted
// at a position and its place among the visible columns; a cell's own editor control and style;
// the rows of a type and the template add-row; selected rows copied out; a cell's selected text
// and a value set by code; the appearance of the cell being edited; a column's visible place; scrolling a row scroll region by lines or pages; the element last
// entered by the mouse; the group-by summary style; the fixed-row, card and load styles; which data
// errors (IDataErrorInfo) the grid shows; enumerators over bands and columns; a row's first child. What a DataGridView can do with them it
// does (users may not move, size or resize what is not allowed; Tab leaves the grid; row
// selectors take the width); the rest is kept.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace Infragistics.Win.UltraWinGrid
{
    public enum AllowColMoving { Default, NotAllowed, WithinBand, WithinGroup }
    public enum AllowColSizing { Default, None, Free, Synchronized }
    public enum AllowColSwapping { Default, NotAllowed, WithinBand, WithinGroup }
    public enum ColumnSizingArea { Default, HeadersOnly, CellsOnly, EntireColumn }
    public enum FixedHeaderIndicator { Default, None, Button, InSwapDropDown }
    public enum GroupByRowExpansionStyle { Default, ExpansionIndicator, DoubleClick, ExpansionIndicatorAndDoubleClick, Disabled }
    public enum HeaderPlacement { Default, RepeatOnBreak, FixedOnTop, OncePerRowIsland, OncePerGroupedRowIsland }
    public enum RowSizing { Default, Fixed, Free, Synchronized, AutoFixed, AutoFree }
    public enum RowConnectorStyle { Default, None, Dotted, Dashed, Solid, Inset, Raised }
    public enum TabNavigation { NextCell, NextControl, NextControlOnLastCell }
    public enum GroupBySummaryDisplayStyle { Default, Text, SummaryCells, SummaryCellsAlwaysBelowDescription }
    public enum GridRowType { DataRow, GroupByRow }
    public enum RowScrollAction { LineUp, LineDown, PageUp, PageDown, Top, Bottom }
    public enum FixedRowStyle { Default, Top, Bottom }
    public enum LoadStyle { PreloadRows, LoadOnDemand }
    public enum CardScrollbars { Automatic, None }
    public enum ChildRow { First, Last }
    public enum SupportDataErrorInfo { Default, None, RowsOnly, CellsOnly, RowsAndCells }

    public partial class UltraGridOverride
    {
        private AllowColMoving allowColMoving;
        private AllowColSizing allowColSizingMode;
        private RowSizing rowSizing;
        private int rowSelectorWidth;

        public AllowColMoving AllowColMoving { get { return allowColMoving; } set { Set(ref allowColMoving, value); } }
        public AllowColSizing AllowColSizing { get { return allowColSizingMode; } set { Set(ref allowColSizingMode, value); } }
        public AllowColSwapping AllowColSwapping { get; set; }
        public ColumnSizingArea ColumnSizingArea { get; set; }
        public ColumnAutoSizeMode ColumnAutoSizeMode { get; set; }
        public FixedHeaderIndicator FixedHeaderIndicator { get; set; }
        public GroupByRowExpansionStyle GroupByRowExpansionStyle { get; set; }
        public int GroupByRowPadding { get; set; } = -1;
        public int GroupByRowSpacingAfter { get; set; } = -1;
        public int GroupByRowSpacingBefore { get; set; } = -1;
        public int RowSpacingAfter { get; set; } = -1;
        public int RowSpacingBefore { get; set; } = -1;
        public HeaderPlacement HeaderPlacement { get; set; }
        public HeaderStyle RowSelectorStyle { get; set; }
        public RowSizing RowSizing { get { return rowSizing; } set { Set(ref rowSizing, value); } }
        public int RowSelectorWidth { get { return rowSelectorWidth; } set { Set(ref rowSelectorWidth, value); } }
        public GroupBySummaryDisplayStyle GroupBySummaryDisplayStyle { get; set; }
        private Appearance editCellAppearance;
        /// <summary>The colours and font of the cell being edited (applied to its editing control).</summary>
        public Appearance EditCellAppearance { get { return editCellAppearance ?? (editCellAppearance = new Appearance()); } set { editCellAppearance = value; } }
        internal Appearance PeekEditCellAppearance { get { return editCellAppearance; } }
        public FixedRowStyle FixedRowStyle { get; set; }
        private SupportDataErrorInfo supportDataErrorInfo;
        /// <summary>Which data errors of the bound rows (IDataErrorInfo) the grid shows: the rows', the cells' or both.</summary>
        public SupportDataErrorInfo SupportDataErrorInfo { get { return supportDataErrorInfo; } set { Set(ref supportDataErrorInfo, value); } }
    }

    public partial class UltraGridLayout
    {
        private TabNavigation tabNavigation;
        public RowConnectorStyle RowConnectorStyle { get; set; }
        /// <summary>With NextControl, Tab moves to the next control instead of the next cell.</summary>
        public TabNavigation TabNavigation { get { return tabNavigation; } set { tabNavigation = value; Grid?.ApplyLayout(); } }
        public bool UseFixedHeaders { get; set; }
        /// <summary>Whether child rows are loaded when first shown; the grid shows band 0 only.</summary>
        public LoadStyle LoadStyle { get; set; }
    }

    public partial class UltraGrid
    {
        /// <summary>Applies the behaviour settings above that a DataGridView has (layout override, band 0's override first).</summary>
        private void ApplyBehaviourSettings(UltraGridOverride o, UltraGridOverride b)
        {
            AllowColMoving moving = b != null && b.AllowColMoving != AllowColMoving.Default ? b.AllowColMoving : o.AllowColMoving;
            grid.AllowUserToOrderColumns = moving != AllowColMoving.NotAllowed;
            AllowColSizing sizing = b != null && b.AllowColSizing != AllowColSizing.Default ? b.AllowColSizing : o.AllowColSizing;
            grid.AllowUserToResizeColumns = sizing != AllowColSizing.None;
            RowSizing rows = b != null && b.RowSizing != RowSizing.Default ? b.RowSizing : o.RowSizing;
            grid.AllowUserToResizeRows = rows != RowSizing.Fixed && rows != RowSizing.AutoFixed;
            int selectorWidth = b != null && b.RowSelectorWidth > 0 ? b.RowSelectorWidth : o.RowSelectorWidth;
            if (selectorWidth >= 4) grid.RowHeadersWidth = selectorWidth;
            grid.StandardTab = displayLayout.TabNavigation == TabNavigation.NextControl;
            SupportDataErrorInfo errors = b != null && b.SupportDataErrorInfo != SupportDataErrorInfo.Default ? b.SupportDataErrorInfo : o.SupportDataErrorInfo;
            grid.ShowRowErrors = errors == SupportDataErrorInfo.RowsOnly || errors == SupportDataErrorInfo.RowsAndCells;
            grid.ShowCellErrors = errors == SupportDataErrorInfo.CellsOnly || errors == SupportDataErrorInfo.RowsAndCells;
        }
    }

    public partial class ColumnsCollection
    {
        /// <summary>Adds an unbound column at the given position (its place among the columns and on screen).</summary>
        public UltraGridColumn Insert(int index, string key)
        {
            UltraGridColumn column = new UltraGridColumn(key);
            column.Header.Caption = key;
            column.Band = Band;
            if (Exists(key)) throw new ArgumentException("Key already exists: " + key);
            index = Math.Max(0, Math.Min(index, items.Count));
            items.Insert(index, column);
            OnItemAdded(column);
            Band.Grid?.AttachUnboundColumn(column);
            DataGridViewColumn gridColumn = column.GridColumn;
            if (gridColumn?.DataGridView != null) gridColumn.DisplayIndex = Math.Min(index, gridColumn.DataGridView.Columns.Count - 1);
            return column;
        }
    }

    public partial class UltraGridUIElement
    {
        /// <summary>The innermost element under the mouse pointer (the one it last entered), or null when it is outside the grid.</summary>
        public UIElement LastElementEntered
        {
            get { return ElementFromPoint(Control.PointToClient(Control.MousePosition)); }
        }
    }

    public partial class ColumnHeader
    {
        /// <summary>The column's place among the band's columns as shown (band 0 is the only band).</summary>
        public int VisiblePositionWithinBand { get { return VisiblePosition; } set { VisiblePosition = value; } }
        /// <summary>Moves the column to the given place; the grid has no column groups, so keepInGroup has no effect.</summary>
        public void SetVisiblePosition(int position, bool keepInGroup) { VisiblePosition = position; }
    }

    public partial class UltraGridCell
    {
        private ColumnStyle style;
        /// <summary>The cell's own drop-down editor control; Nothing uses the column's.</summary>
        public Control EditorControl { get; set; }
        /// <summary>The cell's own style; Default uses the column's.</summary>
        public ColumnStyle Style { get { return style; } set { style = value; } }
        internal Control EditorControlResolved { get { return EditorControl ?? Column.EditorControl; } }

        /// <summary>The text selected in the cell's editor while it is edited (a drop-down list's whole text); empty otherwise.</summary>
        public string SelText
        {
            get
            {
                Control editor = IsInEditMode ? Row.View.EditingControl : null;
                if (editor is TextBoxBase box) return box.SelectedText;
                if (editor is ComboBox combo) return combo.DropDownStyle == ComboBoxStyle.DropDownList ? combo.Text : combo.SelectedText;
                return editor?.Text ?? string.Empty;
            }
        }

        /// <summary>Sets the cell's value as code does (the stand-in keeps no undo history, so storeInUndoStack has no effect).</summary>
        public void SetValue(object value, bool storeInUndoStack) { Value = value; }
    }

    public partial class SelectedRowsCollection
    {
        /// <summary>Copies the selected rows into the array from the given position on.</summary>
        public void CopyTo(UltraGridRow[] array, int index) { Items.CopyTo(array, index); }
    }

    public partial class RowsCollection
    {
        /// <summary>Expands every row; recursive, the rows of their child bands below them too.</summary>
        public void ExpandAll(bool recursive)
        {
            foreach (UltraGridRow row in this)
                if (recursive) row.ExpandAll(); else row.Expanded = true;
        }

        /// <summary>The rows of the given type in the bands from lowestBand to highestBand; the grid has data rows of band 0 only, and no group-by rows.</summary>
        public IEnumerable<UltraGridRow> GetRowEnumerator(GridRowType rowTypes, UltraGridBand lowestBand, UltraGridBand highestBand)
        {
            if (rowTypes != GridRowType.DataRow) return Enumerable.Empty<UltraGridRow>();
            return this.ToList();
        }

        /// <summary>The row for adding a new one (the grid's new-row line), or null when rows may not be added.</summary>
        public UltraGridRow TemplateAddRow
        {
            get
            {
                DataGridView view = grid.GridView;
                return view.AllowUserToAddRows && view.NewRowIndex >= 0 ? grid.WrapRow(view.Rows[view.NewRowIndex]) : null;
            }
        }
    }

    public partial class RowScrollRegion
    {
        /// <summary>Scrolls the shown rows by a line or a page, or to the top or bottom.</summary>
        public void Scroll(RowScrollAction action)
        {
            DataGridView view = grid.GridView;
            if (view.Rows.Count == 0) return;
            int first = Math.Max(0, view.FirstDisplayedScrollingRowIndex);
            int page = Math.Max(1, view.DisplayedRowCount(false));
            int target;
            switch (action)
            {
                case RowScrollAction.LineUp: target = first - 1; break;
                case RowScrollAction.LineDown: target = first + 1; break;
                case RowScrollAction.PageUp: target = first - page; break;
                case RowScrollAction.PageDown: target = first + page; break;
                case RowScrollAction.Top: target = 0; break;
                default: target = view.Rows.Count - 1; break;
            }
            target = Math.Max(0, Math.Min(target, view.Rows.Count - 1));
            while (target < view.Rows.Count - 1 && !view.Rows[target].Visible) target++;
            if (view.Rows[target].Visible) view.FirstDisplayedScrollingRowIndex = target;
        }
    }

    /// <summary>Walks the items of a collection as they were when it was made.</summary>
    public class SubObjectEnumerator<T> : IEnumerator<T>
    {
        private readonly List<T> items;
        private int position = -1;
        internal SubObjectEnumerator(IEnumerable<T> items) { this.items = items.ToList(); }
        public T Current { get { return items[position]; } }
        object System.Collections.IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++position < items.Count; }
        public void Reset() { position = -1; }
        public void Dispose() { }
    }

    public class BandEnumerator : SubObjectEnumerator<UltraGridBand> { internal BandEnumerator(IEnumerable<UltraGridBand> bands) : base(bands) { } }
    public class ColumnEnumerator : SubObjectEnumerator<UltraGridColumn> { internal ColumnEnumerator(IEnumerable<UltraGridColumn> columns) : base(columns) { } }

    public partial class BandsCollection
    {
        public new BandEnumerator GetEnumerator() { return new BandEnumerator(items); }
    }

    public partial class ColumnsCollection
    {
        public new ColumnEnumerator GetEnumerator() { return new ColumnEnumerator(items); }
    }

    /// <summary>How a band shows its rows as cards; the grid shows rows, so these are kept.</summary>
    public class CardSettings
    {
        public CardScrollbars CardScrollbars { get; set; }
        /// <summary>Width of the card view's label column (kept; the stand-in grid shows no cards).</summary>
        public int LabelWidth { get; set; }
        /// <summary>Whether each card shows a caption row (kept).</summary>
        public bool ShowCaption { get; set; } = true;
    }

    public partial class UltraGridBand
    {
        private CardSettings cardSettings;
        public CardSettings CardSettings { get { return cardSettings ?? (cardSettings = new CardSettings()); } }
    }

    public partial class UltraGridRow
    {
        /// <summary>The first or last of the row's child rows (over its child bands in order), or null when it has none.</summary>
        public UltraGridRow GetChild(ChildRow child)
        {
            List<UltraGridRow> rows = ChildBands.SelectMany(b => b.Rows).ToList();
            return rows.Count == 0 ? null : child == ChildRow.First ? rows[0] : rows[rows.Count - 1];
        }
    }
}
