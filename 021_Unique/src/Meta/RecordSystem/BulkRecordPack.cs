/*
 * Bulk delete input: the report selecting records and their type.
 */
using Unique.Meta.Package;

namespace Unique.Meta.RecordSystem
{
    public class BulkRecordPack
    {
        public MenuData ReportMenuData { get; set; }
        public string RecordType { get; set; }
    }
}
