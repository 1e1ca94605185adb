// Stands in for Infragistics.Shared (Infragistics' shared base classes): sub-objects that raise a
// property-changed notification, and keyed collections of them.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;

// The tests reach the stand-in's own entry points (such as the toolbar list a right click opens).
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Infragistics.Tests")]

namespace Infragistics.Shared
{
    public delegate void SubObjectPropChangeEventHandler(PropChangeInfo propChange);

    /// <summary>Which property of which sub-object changed.</summary>
    public class PropChangeInfo
    {
        public PropChangeInfo(object source, object propId) { Source = source; PropId = propId; }
        public object Source { get; }
        public object PropId { get; }
    }

    /// <summary>Base of the settings objects of the controls; raises SubObjectPropChanged when a property changes.</summary>
    [Serializable]
    public class SubObjectBase : IDisposable
    {
        [NonSerialized] private SubObjectPropChangeEventHandler propChangedDelegate;

        public event SubObjectPropChangeEventHandler SubObjectPropChanged
        {
            add { propChangedDelegate += value; }
            remove { propChangedDelegate -= value; }
        }

        public object Tag { get; set; }

        protected virtual void NotifyPropChange(object propId)
        {
            propChangedDelegate?.Invoke(new PropChangeInfo(this, propId));
        }

        public bool Disposed { get; private set; }

        public virtual void Dispose()
        {
            Disposed = true;
            propChangedDelegate = null;
        }
    }

    /// <summary>A sub-object with a string key, found by key in its collection.</summary>
    [Serializable]
    public class KeyedSubObjectBase : SubObjectBase
    {
        private string key;
        public KeyedSubObjectBase() { }
        public KeyedSubObjectBase(string key) { this.key = key; }
        public virtual string Key { get { return key; } set { key = value; NotifyPropChange("Key"); } }
        public override string ToString() { return key ?? base.ToString(); }
    }

    /// <summary>An ordered collection of keyed sub-objects, reachable by index or key (case-insensitive).</summary>
    public class KeyedSubObjectsCollectionBase<T> : SubObjectBase, IEnumerable<T>, ICollection where T : KeyedSubObjectBase
    {
        protected readonly List<T> items = new List<T>();

        public int Count { get { return items.Count; } }
        public T this[int index] { get { return items[index]; } }
        public T this[string key]
        {
            get
            {
                T item = Find(key);
                if (item == null) throw new ArgumentException("Key not found: " + key, nameof(key));
                return item;
            }
        }

        protected T Find(string key)
        {
            foreach (T item in items)
                if (string.Equals(item.Key, key, StringComparison.OrdinalIgnoreCase)) return item;
            return null;
        }

        public bool Exists(string key) { return Find(key) != null; }
        public bool Contains(T item) { return items.Contains(item); }
        public int IndexOf(T item) { return items.IndexOf(item); }
        public int IndexOf(string key) { T item = Find(key); return item == null ? -1 : items.IndexOf(item); }

        protected virtual void InternalAdd(T item)
        {
            if (!string.IsNullOrEmpty(item.Key) && Exists(item.Key))
                throw new ArgumentException("Key already exists: " + item.Key);
            items.Add(item);
            OnItemAdded(item);
        }

        protected virtual void InternalRemove(T item)
        {
            if (items.Remove(item)) OnItemRemoved(item);
        }

        protected virtual void InternalClear()
        {
            foreach (T item in items.ToArray()) InternalRemove(item);
        }

        protected virtual void OnItemAdded(T item) { NotifyPropChange("Added"); }
        protected virtual void OnItemRemoved(T item) { NotifyPropChange("Removed"); }

        public T[] All { get { return items.ToArray(); } }

        public IEnumerator<T> GetEnumerator() { return items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return items.GetEnumerator(); }
        void ICollection.CopyTo(Array array, int index) { ((ICollection)items).CopyTo(array, index); }
        bool ICollection.IsSynchronized { get { return false; } }
        object ICollection.SyncRoot { get { return this; } }
    }
}
