using System;

namespace Unique.Meta.DBTool
{
    /// <summary>
    /// One recorded schema change: what was done (Action) on which date, with the table and field
    /// names before and after it.
    /// </summary>
    public class SchemaTableViewChange
    {
        public SchemaChanges Action { get; set; }
        public DateTime DateChanges { get; set; }
        public string OldTableName { get; set; }
        public string OldFieldName { get; set; }
        public string NewTableName { get; set; }
        public string NewFieldName { get; set; }
    }
}
