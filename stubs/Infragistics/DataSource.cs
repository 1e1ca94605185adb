// Stands in for Infragistics.Win.UltraWinDataSource (UltraDataSource, Infragistics' in-memory,
// optionally virtual, hierarchical data source): bands, columns and rows whose cell values are
// kept by the source or asked for through CellDataRequested, with the row and cell events the
// product handles. A rows collection is an IBindingList with typed properties, so the grid
// (DataGridView) binds to it and shows its rows and columns.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

namespace Infragistics.Win.UltraWinDataSource
{
    /// <summary>The data source: a root band and its rows; the events of every band and row.</summary>
    [ToolboxItem(true)]
    public class UltraDataSource : Component, IListSource, ISupportInitialize
    {
        private UltraDataRowsCollection rows;

        public UltraDataSource() { Band = new UltraDataBand("Band 0", this, null); }
        public UltraDataSource(IContainer container) : this() { container?.Add(this); }

        public UltraDataBand Band { get; }

        /// <summary>The root rows; made (and InitializeRowsCollection raised) on first use.</summary>
        public UltraDataRowsCollection Rows
        {
            get
            {
                if (rows == null)
                {
                    rows = new UltraDataRowsCollection(Band, null);
                    OnInitializeRowsCollection(rows);
                }
                return rows;
            }
        }

        public event CellDataRequestedEventHandler CellDataRequested;
        public event CellDataUpdatingEventHandler CellDataUpdating;
        public event CellDataUpdatedEventHandler CellDataUpdated;
        public event InitializeDataRowEventHandler InitializeDataRow;
        public event InitializeRowsCollectionEventHandler InitializeRowsCollection;
        public event RowAddingEventHandler RowAdding;
        public event RowAddedEventHandler RowAdded;
        public event RowDeletingEventHandler RowDeleting;
        public event RowDeletedEventHandler RowDeleted;
        /// <summary>A column was added to the root band (a bound grid shows it as a column of its own).</summary>
        internal event Action<UltraDataColumn> RootColumnAdded;

        internal void OnRootColumnAdded(UltraDataColumn c) { RootColumnAdded?.Invoke(c); }
        /// <summary>A child band was added, or a column to a child band (a bound grid shows the band in its layout).</summary>
        internal event Action<UltraDataBand> ChildBandChanged;

        internal void OnChildBandChanged(UltraDataBand b) { ChildBandChanged?.Invoke(b); }
        internal void OnInitializeRowsCollection(UltraDataRowsCollection r) { InitializeRowsCollection?.Invoke(this, new InitializeRowsCollectionEventArgs(r)); }
        internal void OnInitializeDataRow(UltraDataRow r) { InitializeDataRow?.Invoke(this, new InitializeDataRowEventArgs(r)); }
        internal CellDataRequestedEventArgs OnCellDataRequested(UltraDataRow r, UltraDataColumn c)
        {
            var e = new CellDataRequestedEventArgs(r, c);
            CellDataRequested?.Invoke(this, e);
            return e;
        }
        internal CellDataUpdatingEventArgs OnCellDataUpdating(UltraDataRow r, UltraDataColumn c, object value)
        {
            var e = new CellDataUpdatingEventArgs(r, c, value);
            CellDataUpdating?.Invoke(this, e);
            return e;
        }
        internal void OnCellDataUpdated(UltraDataRow r, UltraDataColumn c) { CellDataUpdated?.Invoke(this, new CellDataUpdatedEventArgs(r, c)); }
        internal bool OnRowAdding(UltraDataRowsCollection r)
        {
            var e = new RowAddingEventArgs(r);
            RowAdding?.Invoke(this, e);
            return !e.Cancel;
        }
        internal void OnRowAdded(UltraDataRow r) { RowAdded?.Invoke(this, new RowAddedEventArgs(r)); }
        internal bool OnRowDeleting(UltraDataRow r)
        {
            var e = new RowDeletingEventArgs(r);
            RowDeleting?.Invoke(this, e);
            return !e.Cancel;
        }
        internal void OnRowDeleted() { RowDeleted?.Invoke(this, new RowDeletedEventArgs()); }

        bool IListSource.ContainsListCollection { get { return false; } }
        IList IListSource.GetList() { return Rows; }
        void ISupportInitialize.BeginInit() { }
        void ISupportInitialize.EndInit() { }
    }

    /// <summary>A band: its columns and child bands.</summary>
    public class UltraDataBand
    {
        internal UltraDataBand(string key, UltraDataSource source, UltraDataBand parent)
        {
            Key = key;
            DataSource = source;
            ParentBand = parent;
            Columns = new UltraDataColumnsCollection(this);
            ChildBands = new UltraDataBandsCollection(this);
        }

        public string Key { get; set; }
        public UltraDataSource DataSource { get; }
        public UltraDataBand ParentBand { get; }
        public UltraDataColumnsCollection Columns { get; }
        public UltraDataBandsCollection ChildBands { get; }
    }

    public class UltraDataBandsCollection : IEnumerable
    {
        private readonly List<UltraDataBand> items = new List<UltraDataBand>();
        private readonly UltraDataBand owner;
        internal UltraDataBandsCollection(UltraDataBand owner) { this.owner = owner; }

        public int Count { get { return items.Count; } }
        public UltraDataBand this[int index] { get { return items[index]; } }
        public UltraDataBand this[string key] { get { return items.Find(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)) ?? throw new ArgumentException("No band with the key " + key); } }
        public bool Exists(string key) { return items.Exists(b => string.Equals(b.Key, key, StringComparison.OrdinalIgnoreCase)); }
        public UltraDataBand Add(string key)
        {
            if (Exists(key)) throw new ArgumentException("A band with the key " + key + " already exists.");
            var band = new UltraDataBand(key, owner.DataSource, owner);
            items.Add(band);
            owner.DataSource?.OnChildBandChanged(band);
            return band;
        }
        internal int IndexOf(UltraDataBand band) { return items.IndexOf(band); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }
    }

    public class UltraDataColumn
    {
        public UltraDataColumn(string key) { Key = key; }
        public string Key { get; set; }
        public Type DataType { get; set; } = typeof(string);
        public object DefaultValue { get; set; }
        public UltraDataColumnsCollection ParentCollection { get; internal set; }
        public UltraDataBand Band { get { return ParentCollection?.Band; } }
        public int Index { get { return ParentCollection == null ? -1 : ParentCollection.IndexOf(this); } }
    }

    public class UltraDataColumnsCollection : IEnumerable
    {
        private readonly List<UltraDataColumn> items = new List<UltraDataColumn>();
        internal UltraDataColumnsCollection(UltraDataBand band) { Band = band; }

        public UltraDataBand Band { get; }
        public int Count { get { return items.Count; } }
        public UltraDataColumn this[int index] { get { return items[index]; } }
        public UltraDataColumn this[string key] { get { return Find(key) ?? throw new ArgumentException("No column with the key " + key); } }
        public bool Exists(string key) { return Find(key) != null; }
        public UltraDataColumn Add(string key) { return Add(key, typeof(string)); }
        public UltraDataColumn Add(string key, Type dataType)
        {
            var column = new UltraDataColumn(key) { DataType = dataType };
            Add(column);
            return column;
        }
        public void AddRange(object[] columns) { foreach (UltraDataColumn c in columns) Add(c); }
        public int IndexOf(UltraDataColumn column) { return items.IndexOf(column); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }

        private void Add(UltraDataColumn column)
        {
            if (Exists(column.Key)) throw new ArgumentException("A column with the key " + column.Key + " already exists.");
            column.ParentCollection = this;
            items.Add(column);
            if (Band.ParentBand == null) Band.DataSource?.OnRootColumnAdded(column);
            else Band.DataSource?.OnChildBandChanged(Band);
        }
        private UltraDataColumn Find(string key) { return items.Find(c => string.Equals(c.Key, key, StringComparison.OrdinalIgnoreCase)); }
    }

    /// <summary>A row: values kept by the source, or asked for through CellDataRequested.</summary>
    public class UltraDataRow
    {
        private readonly Dictionary<UltraDataColumn, object> values = new Dictionary<UltraDataColumn, object>();
        private readonly Dictionary<UltraDataBand, UltraDataRowsCollection> childRows = new Dictionary<UltraDataBand, UltraDataRowsCollection>();

        internal UltraDataRow(UltraDataRowsCollection parentCollection) { ParentCollection = parentCollection; }

        /// <summary>The collection the row is (or was) in: a row removed from it (SetCount, Remove) keeps it, Disposed and at index -1.</summary>
        public UltraDataRowsCollection ParentCollection { get; private set; }
        public UltraDataBand Band { get { return ParentCollection.Band; } }
        public UltraDataRow ParentRow { get { return ParentCollection.ParentRow; } }
        public int Index { get { return Disposed ? -1 : ParentCollection.IndexOf(this); } }
        public object Tag { get; set; }
        public bool Disposed { get; private set; }

        public object this[UltraDataColumn column] { get { return GetCellValue(column); } set { SetCellValue(column, value); } }
        public object this[string key] { get { return GetCellValue(Band.Columns[key]); } set { SetCellValue(Band.Columns[key], value); } }
        public object this[int index] { get { return GetCellValue(Band.Columns[index]); } set { SetCellValue(Band.Columns[index], value); } }

        /// <summary>The kept value, else the one CellDataRequested gives (kept when CacheData).</summary>
        public object GetCellValue(UltraDataColumn column)
        {
            if (values.TryGetValue(column, out var value)) return value;
            var e = Band.DataSource.OnCellDataRequested(this, column);
            var data = e.Data ?? column.DefaultValue;
            if (e.CacheData && !Disposed) values[column] = data;
            return data;
        }

        /// <summary>The value of the column at the given position of the row's band.</summary>
        public object GetCellValue(int columnIndex) { return GetCellValue(Band.Columns[columnIndex]); }

        /// <summary>CellDataUpdating may cancel; else the value is kept (unless CacheData is cleared, when the next read asks CellDataRequested) and CellDataUpdated raised.</summary>
        public void SetCellValue(UltraDataColumn column, object value)
        {
            var source = Band.DataSource;
            var e = source.OnCellDataUpdating(this, column, value);
            if (e.Cancel) return;
            if (e.CacheData) values[column] = e.NewValue; else values.Remove(column);
            source.OnCellDataUpdated(this, column);
            if (!Disposed) ParentCollection.OnItemChanged(this);
        }

        /// <summary>Drops the kept values, so the next read asks CellDataRequested again.</summary>
        public void ResetCachedValues() { values.Clear(); }

        public UltraDataRowsCollection GetChildRows(UltraDataBand childBand)
        {
            if (!childRows.TryGetValue(childBand, out var rows))
            {
                if (childBand.ParentBand != Band) throw new ArgumentException("The band " + childBand.Key + " is not a child band of " + Band.Key + ".");
                rows = new UltraDataRowsCollection(childBand, this);
                childRows[childBand] = rows;
                Band.DataSource.OnInitializeRowsCollection(rows);
            }
            return rows;
        }
        public UltraDataRowsCollection GetChildRows(string childBandKey) { return GetChildRows(Band.ChildBands[childBandKey]); }
        public UltraDataRowsCollection GetChildRows(int childBandIndex) { return GetChildRows(Band.ChildBands[childBandIndex]); }

        internal void Detach() { Disposed = true; }
    }

    /// <summary>The rows of a band under one parent row (or the root rows).</summary>
    public class UltraDataRowsCollection : IBindingList, ITypedList
    {
        private readonly List<UltraDataRow> items = new List<UltraDataRow>();

        internal UltraDataRowsCollection(UltraDataBand band, UltraDataRow parentRow)
        {
            Band = band;
            ParentRow = parentRow;
        }

        public UltraDataBand Band { get; }
        public UltraDataRow ParentRow { get; }
        public int Count { get { return items.Count; } }
        public UltraDataRow this[int index] { get { return items[index]; } }
        public event ListChangedEventHandler ListChanged;

        public int IndexOf(UltraDataRow row) { return items.IndexOf(row); }
        public UltraDataRow Add() { return Add(false); }
        public UltraDataRow Add(bool raiseRowAddEvents) { return Insert(items.Count, raiseRowAddEvents); }
        public UltraDataRow Insert(int index) { return Insert(index, false); }

        /// <summary>With raiseRowAddEvents, RowAdding may cancel (giving Nothing) and RowAdded follows.</summary>
        public UltraDataRow Insert(int index, bool raiseRowAddEvents)
        {
            var source = Band.DataSource;
            if (raiseRowAddEvents && !source.OnRowAdding(this)) return null;
            var row = new UltraDataRow(this);
            items.Insert(index, row);
            source.OnInitializeDataRow(row);
            if (raiseRowAddEvents) source.OnRowAdded(row);
            ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemAdded, index));
            return row;
        }

        public bool Remove(UltraDataRow row) { return Remove(row, false); }

        /// <summary>With raiseRowDeleteEvents, RowDeleting may cancel (giving False) and RowDeleted follows.</summary>
        public bool Remove(UltraDataRow row, bool raiseRowDeleteEvents)
        {
            int index = items.IndexOf(row);
            if (index < 0) return false;
            var source = Band.DataSource;
            if (raiseRowDeleteEvents && !source.OnRowDeleting(row)) return false;
            items.RemoveAt(index);
            row.Detach();
            if (raiseRowDeleteEvents) source.OnRowDeleted();
            ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemDeleted, index));
            return true;
        }
        public void RemoveAt(int index) { Remove(items[index]); }
        public void RemoveAt(int index, bool raiseRowDeleteEvents) { Remove(items[index], raiseRowDeleteEvents); }

        public void SetCount(int count) { SetCount(count, false); }

        /// <summary>Adds rows (values asked for on demand; InitializeDataRow for each once all are added) or drops rows from the end; no add/delete events.</summary>
        public void SetCount(int count, bool notifyListReset)
        {
            if (count < 0) throw new ArgumentOutOfRangeException(nameof(count));
            while (items.Count > count)
            {
                items[items.Count - 1].Detach();
                items.RemoveAt(items.Count - 1);
            }
            var source = Band.DataSource;
            // Every row is made before InitializeDataRow is raised for the new ones, so a handler sees the whole collection.
            int first = items.Count;
            while (items.Count < count) items.Add(new UltraDataRow(this));
            for (int i = first; i < count && i < items.Count; i++) source.OnInitializeDataRow(items[i]);
            if (notifyListReset) NotifyListReset();
        }

        public void Clear() { SetCount(0, true); }
        public void NotifyListReset() { ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.Reset, -1)); }
        internal void OnItemChanged(UltraDataRow row) { ListChanged?.Invoke(this, new ListChangedEventArgs(ListChangedType.ItemChanged, items.IndexOf(row))); }

        public void CopyTo(Array array, int index) { ((ICollection)items).CopyTo(array, index); }
        public IEnumerator GetEnumerator() { return items.GetEnumerator(); }

        // ITypedList: one property per column of the band, read and written through the row.
        public PropertyDescriptorCollection GetItemProperties(PropertyDescriptor[] listAccessors)
        {
            // listAccessors is ignored and child bands get no property here, so data binding sees
            // only this band's columns. UltraDataSource exposes its child bands as list
            // properties, which a grid shows as child bands.
            var props = new List<PropertyDescriptor>();
            foreach (UltraDataColumn c in Band.Columns) props.Add(new ColumnPropertyDescriptor(c));
            return new PropertyDescriptorCollection(props.ToArray());
        }
        public string GetListName(PropertyDescriptor[] listAccessors) { return Band.Key; }

        // IBindingList: the grid's new row and delete go through the row events.
        public bool AllowNew { get { return true; } }
        public bool AllowEdit { get { return true; } }
        public bool AllowRemove { get { return true; } }
        public object AddNew() { return Add(true); }
        public bool SupportsChangeNotification { get { return true; } }
        public bool SupportsSearching { get { return false; } }
        public bool SupportsSorting { get { return false; } }
        public bool IsSorted { get { return false; } }
        public PropertyDescriptor SortProperty { get { return null; } }
        public ListSortDirection SortDirection { get { return ListSortDirection.Ascending; } }
        void IBindingList.AddIndex(PropertyDescriptor property) { }
        void IBindingList.ApplySort(PropertyDescriptor property, ListSortDirection direction) { throw new NotSupportedException(); }
        int IBindingList.Find(PropertyDescriptor property, object key) { throw new NotSupportedException(); }
        void IBindingList.RemoveIndex(PropertyDescriptor property) { }
        void IBindingList.RemoveSort() { }

        bool IList.IsReadOnly { get { return false; } }
        bool IList.IsFixedSize { get { return false; } }
        object IList.this[int index] { get { return items[index]; } set { throw new NotSupportedException(); } }
        int IList.Add(object value) { throw new NotSupportedException(); }
        bool IList.Contains(object value) { return value is UltraDataRow r && items.Contains(r); }
        int IList.IndexOf(object value) { return value is UltraDataRow r ? items.IndexOf(r) : -1; }
        void IList.Insert(int index, object value) { throw new NotSupportedException(); }
        void IList.Remove(object value) { if (value is UltraDataRow r) Remove(r, true); }
        void IList.RemoveAt(int index) { Remove(items[index], true); }
        void IList.Clear() { Clear(); }
        bool ICollection.IsSynchronized { get { return false; } }
        object ICollection.SyncRoot { get { return this; } }

        private sealed class ColumnPropertyDescriptor : PropertyDescriptor
        {
            private readonly UltraDataColumn column;
            public ColumnPropertyDescriptor(UltraDataColumn column) : base(column.Key, null) { this.column = column; }
            public override Type ComponentType { get { return typeof(UltraDataRow); } }
            public override bool IsReadOnly { get { return false; } }
            public override Type PropertyType { get { return column.DataType ?? typeof(object); } }
            public override bool CanResetValue(object component) { return false; }
            public override object GetValue(object component) { return ((UltraDataRow)component).GetCellValue(column); }
            public override void ResetValue(object component) { }
            public override void SetValue(object component, object value) { ((UltraDataRow)component).SetCellValue(column, value); }
            public override bool ShouldSerializeValue(object component) { return false; }
        }
    }

    public class CellDataRequestedEventArgs : EventArgs
    {
        public CellDataRequestedEventArgs(UltraDataRow row, UltraDataColumn column) { Row = row; Column = column; }
        public UltraDataRow Row { get; }
        public UltraDataColumn Column { get; }
        public object Data { get; set; }
        /// <summary>Whether the source keeps Data for later reads.</summary>
        public bool CacheData { get; set; } = true;
    }

    public class CellDataUpdatingEventArgs : CancelEventArgs
    {
        public CellDataUpdatingEventArgs(UltraDataRow row, UltraDataColumn column, object newValue) { Row = row; Column = column; NewValue = newValue; }
        public UltraDataRow Row { get; }
        public UltraDataColumn Column { get; }
        /// <summary>The value to store; a handler may replace it.</summary>
        public object NewValue { get; set; }
        /// <summary>Whether the source keeps the new value; the handler that stores it itself clears this.</summary>
        public bool CacheData { get; set; } = true;
    }

    public class CellDataUpdatedEventArgs : EventArgs
    {
        public CellDataUpdatedEventArgs(UltraDataRow row, UltraDataColumn column) { Row = row; Column = column; }
        public UltraDataRow Row { get; }
        public UltraDataColumn Column { get; }
    }

    public class InitializeDataRowEventArgs : EventArgs
    {
        public InitializeDataRowEventArgs(UltraDataRow row) { Row = row; }
        public UltraDataRow Row { get; }
    }

    public class InitializeRowsCollectionEventArgs : EventArgs
    {
        public InitializeRowsCollectionEventArgs(UltraDataRowsCollection rows) { Rows = rows; }
        public UltraDataRowsCollection Rows { get; }
    }

    public class RowAddingEventArgs : CancelEventArgs
    {
        public RowAddingEventArgs(UltraDataRowsCollection rows) { Rows = rows; }
        public UltraDataRowsCollection Rows { get; }
    }

    public class RowAddedEventArgs : EventArgs
    {
        public RowAddedEventArgs(UltraDataRow row) { Row = row; }
        public UltraDataRow Row { get; }
    }

    public class RowDeletingEventArgs : CancelEventArgs
    {
        public RowDeletingEventArgs(UltraDataRow row) { Row = row; }
        public UltraDataRow Row { get; }
    }

    public class RowDeletedEventArgs : EventArgs { }

    public delegate void CellDataRequestedEventHandler(object sender, CellDataRequestedEventArgs e);
    public delegate void CellDataUpdatingEventHandler(object sender, CellDataUpdatingEventArgs e);
    public delegate void CellDataUpdatedEventHandler(object sender, CellDataUpdatedEventArgs e);
    public delegate void InitializeDataRowEventHandler(object sender, InitializeDataRowEventArgs e);
    public delegate void InitializeRowsCollectionEventHandler(object sender, InitializeRowsCollectionEventArgs e);
    public delegate void RowAddingEventHandler(object sender, RowAddingEventArgs e);
    public delegate void RowAddedEventHandler(object sender, RowAddedEventArgs e);
    public delegate void RowDeletingEventHandler(object sender, RowDeletingEventArgs e);
    public delegate void RowDeletedEventHandler(object sender, RowDeletedEventArgs e);
}
