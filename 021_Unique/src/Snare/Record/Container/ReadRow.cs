/*
 * A row that stores no values itself. Each indexer finds the column in the parent set and reads or
 * writes through that column's GetValue or SetValue, passing this row.
 */
using System;

namespace Unique.Snare.Record.Container
{
    [Serializable]
    public class ReadRow
    {
        internal ReadRow(ReadValueSet parent)
        {
            this.ParentSet = parent;
        }

        public ReadValueSet ParentSet { get; private set; }

        public Object this[String columnKey]
        {
            get { return this.ParentSet.Columns[columnKey].GetValue(this); ; }
            set { this.ParentSet.Columns[columnKey].SetValue(this, value); }
        }

        public Object this[ReadColumn column]
        {
            get { return this.ParentSet.Columns[column].GetValue(this); ; }
            set { this.ParentSet.Columns[column].SetValue(this, value); }
        }
    }
}
