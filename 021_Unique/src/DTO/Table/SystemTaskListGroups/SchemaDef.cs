// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListGroups
{
    /// <summary>
    /// Column-name constants for SystemTaskListGroups. The const values are compiled into callers,
    /// so a rename needs those callers rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "SystemTaskListGroups"
        /// </summary>
        public const string TableOrViewName = "SystemTaskListGroups";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "GUID"
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Task_Group_Name"
        /// </summary>
        public const string FdTaskGroupName = "Task_Group_Name";
    }
}
