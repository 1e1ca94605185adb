using System;
using System.Collections.Generic;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Base of the table models: each column setter reports itself through MarkColumnModified, so
    /// the record knows which columns were changed since it was made (kept by CairsSqlServerDB.Record).
    /// </summary>
    [Serializable]
    public class CairsDBRecord<T> : CairsSqlServerDB.Record<T> where T : new()
    {
    }
}
