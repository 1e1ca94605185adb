using System;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// One row of a field's history (FieldChangeHistory): a bulk edit or a single change, with the
    /// columns its query selects.
    /// </summary>
    public class FieldHistoryChangeSet
    {
        public Guid? SystemBulkEditGUID { get; set; }
        public DateTime ActivityDateTime { get; set; }
        public string Changed_By { get; set; }
        public int Changes { get; set; }
        public string Change_Type { get; set; }
        public Guid? DetailGuid { get; set; }
        public Guid? SystemDataChangeGUID { get; set; }
        public long UnixActivityDateTime { get; set; }
    }
}
