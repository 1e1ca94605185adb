using System;
using System.Collections.Generic;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Base of the table models: each column setter reports itself through MarkColumnModified, so
    /// the record knows which columns were changed since it was made.
    /// </summary>
    [Serializable]
    public class CairsDBRecord<T> where T : new()
    {
        private readonly HashSet<string> _modifiedColumns = new HashSet<string>();

        /// <summary>Notes that the named column was set.</summary>
        protected void MarkColumnModified(string columnName)
        {
            _modifiedColumns.Add(columnName);
        }
    }
}
