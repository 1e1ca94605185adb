// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListGroups
{
    /// <summary>
    /// Returns the table and column names; each column string equals the NPoco Column attribute on
    /// DTOBasic.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemTaskListGroups";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "SystemTaskListGroups." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Task_Group_Name", or "SystemTaskListGroups.Task_Group_Name" when
        /// includeTableName is true.
        /// </summary>
        public string FnTaskGroupName(bool includeTableName = false)
        {
            string columnName = "Task_Group_Name";
            if (includeTableName)
            {
                columnName = "SystemTaskListGroups." + columnName;
            }
            return columnName;
        }
    }
}
