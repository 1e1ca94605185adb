/*
 * Names one foreign-key link: the referenced table, plus the referencing table and field.
 */
using Unique.Meta.DBSchema;

namespace Unique.Meta.RecordSystem
{
    public class BaseTable
    {
        public string ReferencedTableName { get; set; }
        public string ReferencingTableName { get; set; }
        public string ReferencingFieldName { get; set; }

    }
}
