/*
 * The child foreign-key links of one table, split into delete and disconnect lists.
 */
using Unique.Meta.DBSchema;
using System.Collections.Generic;

namespace Unique.Meta.RecordSystem
{
    public class ChildTableInfo
    {
        public List<ChildTable> DeleteTables { get; set; }
        public List<ChildTable> DisconnectTables { get; set; }
    }
}
