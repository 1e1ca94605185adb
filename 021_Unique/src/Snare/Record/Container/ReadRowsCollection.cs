/*
 * Ordered list of the rows of one ReadValueSet. Rows are created only through Add, which binds
 * each new row to the set; enumeration follows insertion order.
 */
using System;
using System.Collections.Generic;

namespace Unique.Snare.Record.Container
{
    [Serializable]
    public class ReadRowsCollection : IEnumerable<ReadRow>
    {
        internal ReadRowsCollection(ReadValueSet parent)
        {
            this.ParentSet = parent;
            this.LstRows = new List<ReadRow>();
        }

        private ReadValueSet ParentSet { get; set; }

        /// <summary>
        /// The only place rows are made, since ReadRow's constructor is internal; the row is bound
        /// to this collection's parent set.
        /// </summary>
        public ReadRow Add()
        {
            ReadRow newRow = new ReadRow(this.ParentSet);
            this.LstRows.Add(newRow);
            return newRow;
        }

        public bool Remove(ReadRow row)
        {
            // Returns false when the row is not in the list.
            return LstRows.Remove(row);
        }

        private List<ReadRow> LstRows { get; set; }

        public IEnumerator<ReadRow> GetEnumerator()
        {
            return LstRows.GetEnumerator();
        }


        public int Count
        {
            get
            {
                return LstRows.Count;
            }
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return LstRows.GetEnumerator();
        }
    }
}
