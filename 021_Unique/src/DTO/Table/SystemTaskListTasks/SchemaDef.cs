// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListTasks
{
    /// <summary>
    /// Column names as compile-time constants. Because they are const, their values are copied into
    /// every calling assembly, so a changed name reaches that assembly only after it is rebuilt.
    /// Several names differ from the DTOBasic property names: column "Task_Name" is property
    /// TaskName, "Task_URL" is TaskURL and "Is_Reported" is IsReported. SQL needs these strings,
    /// not the property names. Each value must match the Column attribute on DTOBasic and the
    /// SchemaName helper for the same field, because the three are kept separately.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "SystemTaskListTasks"
        /// </summary>
        public const string TableOrViewName = "SystemTaskListTasks";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "GUID"
        /// </summary>
        public const string FdGUID = "GUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "TaskGroupGUID"
        /// </summary>
        public const string FdTaskGroupGUID = "TaskGroupGUID";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Task_Name"
        /// </summary>
        public const string FdTaskName = "Task_Name";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Task_Number"
        /// </summary>
        public const string FdTaskNumber = "Task_Number";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Status"
        /// </summary>
        public const string FdStatus = "Status";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Priority"
        /// </summary>
        public const string FdPriority = "Priority";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Completed"
        /// </summary>
        public const string FdCompleted = "Completed";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Task_URL"
        /// </summary>
        public const string FdTaskURL = "Task_URL";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Task_Description"
        /// </summary>
        public const string FdTaskDescription = "Task_Description";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "UserGuid"
        /// </summary>
        public const string FdUserGuid = "UserGuid";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Assigned_To"
        /// </summary>
        public const string FdAssignedTo = "Assigned_To";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Open_Date"
        /// </summary>
        public const string FdOpenDate = "Open_Date";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Close_Date"
        /// </summary>
        public const string FdCloseDate = "Close_Date";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Revision_Date"
        /// </summary>
        public const string FdRevisionDate = "Revision_Date";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Due_Date"
        /// </summary>
        public const string FdDueDate = "Due_Date";

        /// <summary>
        /// Gets a field string.  For use with Field Lookup FindXXX subs "Is_Reported"
        /// </summary>
        public const string FdIsReported = "Is_Reported";
    }
}
