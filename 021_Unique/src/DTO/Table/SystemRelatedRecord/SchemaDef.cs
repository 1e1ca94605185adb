// This file is generated from the table database
namespace Unique.DTO.Table.SystemRelatedRecord
{
    /// <summary>
    /// Column-name constants for SystemRelatedRecord. The table has no GUID column of its own, so
    /// rows are identified by the parent and child pair.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "SystemRelatedRecord"
        /// </summary>
        public const string TableOrViewName = "SystemRelatedRecord";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "ParentRecordGUID"
        /// </summary>
        public const string FdParentRecordGUID = "ParentRecordGUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "ChildRecordGUID"
        /// </summary>
        public const string FdChildRecordGUID = "ChildRecordGUID";
    }
}
