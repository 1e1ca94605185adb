using System;

namespace Unique.Snare.Record.Container
{
    /// <summary>
    /// One column of a ReadValueSet. The column holds the values of all rows of its set, keyed by
    /// row; a row of another set is refused.
    /// </summary>
    [Serializable]
    public abstract class ReadColumn
    {
        private ReadValueSet _parent;

        protected ReadColumn(String columnKey, Type resolvedType)
        {
            this.ColumnKey = columnKey;
            this.Caption = columnKey;
            this.ResolvedType = resolvedType;
        }

        public String ColumnKey { get; private set; }

        public String Caption { get; set; }

        public Boolean Hidden { get; set; }

        /// <summary>
        /// The type of the values, for an Object column the type it was asked for.
        /// </summary>
        public Type ResolvedType { get; set; }

        /// <summary>
        /// Set once, when the column is added to a set.
        /// </summary>
        public ReadValueSet Parent
        {
            get { return _parent; }
            internal set
            {
                if (_parent != null && !Object.ReferenceEquals(_parent, value))
                {
                    throw new ValueAlreadySetException();
                }
                _parent = value;
            }
        }

        protected abstract ReadStorage Storage { get; }

        public Object GetValue(ReadRow row)
        {
            this.CheckParent(row);
            return this.Storage.GetValue(row);
        }

        public void SetValue(ReadRow row, Object value)
        {
            this.CheckParent(row);
            this.Storage.SetValue(row, value);
        }

        private void CheckParent(ReadRow row)
        {
            if (!Object.ReferenceEquals(row.ParentSet, this.Parent))
            {
                throw new ParentMismatchException();
            }
        }

        public override String ToString()
        {
            return this.Caption;
        }
    }

    [Serializable]
    public class ReadColumn<T> : ReadColumn
    {
        private readonly ReadStorage<T> _storage = new ReadStorage<T>();

        public ReadColumn(String columnKey)
            : base(columnKey, typeof(T))
        {
        }

        protected override ReadStorage Storage
        {
            get { return _storage; }
        }
    }
}
