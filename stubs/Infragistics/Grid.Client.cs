// Stands in for more of Infragistics.Win.UltraWinGrid (Infragistics' data grid) and Infragistics.Win:
// the base class of appearances, the cell enumerator, a row's expansion event, the band header,
// the band indentation, a column's text length limit and moving a row within its collection.
// The grid shows band 0 only, so the band header and indentation are kept as settings.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using Infragistics.Shared;

namespace Infragistics.Win
{
    /// <summary>The base of the appearance classes.</summary>
    [Serializable]
    public abstract class AppearanceBase : KeyedSubObjectBase
    {
        protected AppearanceBase() { }
        protected AppearanceBase(string key) : base(key) { }
    }
}

namespace Infragistics.Win.UltraWinGrid
{
    /// <summary>Walks a fixed list of cells (taken when the enumerator was made).</summary>
    public class CellEnumerator : IEnumerator<UltraGridCell>
    {
        private readonly List<UltraGridCell> cells;
        private int position = -1;
        internal CellEnumerator(List<UltraGridCell> cells) { this.cells = cells; }
        public UltraGridCell Current { get { return cells[position]; } }
        object IEnumerator.Current { get { return Current; } }
        public bool MoveNext() { return ++position < cells.Count; }
        public void Reset() { position = -1; }
        public void Dispose() { }
    }

    /// <summary>The header of a band: its caption and appearance.</summary>
    public class BandHeader : SubObjectBase
    {
        private Appearance appearance;
        public string Caption { get; set; }
        public Appearance Appearance { get { return appearance ?? (appearance = new Appearance()); } set { appearance = value; } }
    }

    public partial class UltraGridBand
    {
        private BandHeader header;
        public BandHeader Header { get { return header ?? (header = new BandHeader()); } }
        /// <summary>Whether the band header (its caption) is shown.</summary>
        public bool HeaderVisible { get; set; }
        /// <summary>How far, in pixels, the band's rows are indented under their parent rows.</summary>
        public int Indentation { get; set; } = 20;
    }

    public partial class UltraGridColumn
    {
        private int maxLength;

        /// <summary>The most characters a cell of the column takes (0: no limit).</summary>
        public int MaxLength
        {
            get { return maxLength; }
            set { maxLength = value; ApplyMaxLength(); }
        }

        private void ApplyMaxLength() { ApplyMaxLength(GridColumn); }

        private void ApplyMaxLength(DataGridViewColumn gridColumn)
        {
            if (gridColumn is DataGridViewTextBoxColumn textColumn && maxLength > 0) textColumn.MaxInputLength = maxLength;
        }
    }

    public partial class UltraGrid
    {
        private KeyValuePair<DataGridViewCell, object> replacedValue;

        /// <summary>Raised before a row is expanded; the handler may cancel.</summary>
        public event CancelableRowEventHandler BeforeRowExpanded;

        internal bool RaiseBeforeRowExpanded(UltraGridRow row)
        {
            if (BeforeRowExpanded == null) return true;
            CancelableRowEventArgs args = new CancelableRowEventArgs(row);
            BeforeRowExpanded(this, args);
            return !args.Cancel;
        }
    }

    public partial class RowsCollection
    {
        /// <summary>
        /// Moves the row to the given position among the rows. A row of a DataTable moves within
        /// its table (keeping its values and state); an unbound row moves in the grid.
        /// </summary>
        public void Move(UltraGridRow row, int index)
        {
            List<UltraGridRow> rows = this.ToList();
            int from = rows.IndexOf(row);
            if (from < 0 || index < 0 || index >= rows.Count || index == from) return;
            DataRow dataRow = (row.ListObject as DataRowView)?.Row;
            DataRow targetRow = (rows[index].ListObject as DataRowView)?.Row;
            if (dataRow != null && targetRow != null && dataRow.Table == targetRow.Table)
            {
                DataTable table = dataRow.Table;
                DataRowState state = dataRow.RowState;
                int target = table.Rows.IndexOf(targetRow);
                table.Rows.Remove(dataRow);
                table.Rows.InsertAt(dataRow, target);
                if (state == DataRowState.Unchanged) dataRow.AcceptChanges();
                else if (state == DataRowState.Modified) { dataRow.AcceptChanges(); dataRow.SetModified(); }
            }
            else if (row.ListObject == null)
            {
                DataGridView view = grid.GridView;
                DataGridViewRow gridRow = row.GridRow;
                int gridIndex = rows[index].GridRow.Index;
                view.Rows.Remove(gridRow);
                view.Rows.Insert(gridIndex, gridRow);
            }
        }
    }
}
