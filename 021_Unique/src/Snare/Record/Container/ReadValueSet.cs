using System;

namespace Unique.Snare.Record.Container
{
    /// <summary>
    /// A read-only table of values: its columns, and its rows whose values the columns hold.
    /// </summary>
    [Serializable]
    public class ReadValueSet
    {
        public ReadValueSet()
        {
            this.Columns = new ReadColumnsCollection(this);
            this.Rows = new ReadRowsCollection(this);
        }

        public ReadColumnsCollection Columns { get; private set; }

        public ReadRowsCollection Rows { get; private set; }

        public Unique.Snare.Record.Display.IDisplayData Display { get; set; }
    }
}
