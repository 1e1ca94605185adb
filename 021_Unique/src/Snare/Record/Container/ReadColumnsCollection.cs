/*
 * Holds the columns of a ReadValueSet in two structures that Add keeps in step: a case-insensitive
 * dictionary for lookup by key and a list that preserves insertion order for enumeration. Each
 * added column gets the owning set as its parent.
 */
using System;
using System.Collections.Generic;

namespace Unique.Snare.Record.Container
{
    [Serializable]
    public class ReadColumnsCollection : IEnumerable<ReadColumn>
    {
        internal ReadColumnsCollection(ReadValueSet parent)
        {
            this.ParentSet = parent;
            // Keys are compared ignoring case, so "Name" and "NAME" refer to the same column.
            this.DictColumns = new Dictionary<string, ReadColumn>(StringComparer.OrdinalIgnoreCase);
            this.LstColumns = new List<ReadColumn>();
        }

        private ReadValueSet ParentSet { get; set; }
        private Dictionary<string, ReadColumn> DictColumns {get; set;}
        private List<ReadColumn> LstColumns { get; set; }


        public IEnumerator<ReadColumn> GetEnumerator()
        {
            return LstColumns.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return LstColumns.GetEnumerator();
        }

        /// <summary>
        /// Creates an untyped column of Object.
        /// </summary>
        public ReadColumn Add(string key)
        {
            return Add(new ReadColumn<Object>(key));
        }

        public ReadColumn Add(string columnKey, Type type, string caption)
        {
            ReadColumn newColumn = Add(CreateColumnByType(columnKey, type));
            newColumn.Caption = caption;
            return newColumn;
        }

        public ReadColumn Add(ReadColumn column)
        {
            column.Parent = this.ParentSet;
            // A duplicate key throws ArgumentException here, before the list is touched, so the
            // list and the dictionary stay in step.
            this.DictColumns.Add(column.ColumnKey, column);
            this.LstColumns.Add(column);

            return column;
        }

        public Boolean Exists(String columnKey)
        {
            return DictColumns.ContainsKey(columnKey);
        }

        /// <summary>
        /// Throws KeyNotFoundException for an unknown key; Exists checks first.
        /// </summary>
        public ReadColumn this[String index]
        {
            get { return DictColumns[index]; }
        }

        /// <summary>
        /// Looks up by the column's key, so it returns the column registered under that key, which
        /// may be a different instance from the argument.
        /// </summary>
        public ReadColumn this[ReadColumn index]
        {
            get { return DictColumns[index.ColumnKey]; }
        }

        /// <summary>
        /// String, Guid, Int32, Byte and Decimal get typed columns; any other type, such as
        /// DateTime, gets an Object column with ResolvedType recording the requested type.
        /// </summary>
        private ReadColumn CreateColumnByType(string columnKey, Type type)
        {
            if (type == typeof(String))
            {
                return new ReadColumn<String>(columnKey);
            }
            else if (type == typeof(Guid))
            {
                return new ReadColumn<Guid>(columnKey);
            }
            else if (type == typeof(Int32))
            {
                return new ReadColumn<Int32>(columnKey);
            }
            else if (type == typeof(Byte))
            {
                return new ReadColumn<Byte>(columnKey);
            }
            else if (type == typeof(Decimal))
            {
                return new ReadColumn<Decimal>(columnKey);
            }
            else
            {
                ReadColumn<Object> newColumn = new ReadColumn<Object>(columnKey);
                newColumn.ResolvedType = type;
                return newColumn;
            }
        }
    }
}
