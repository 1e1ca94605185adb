// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListTasks
{
    /// <summary>
    /// Returns the table name and one column name for each of the sixteen DTOBasic properties. Each
    /// column string equals the NPoco Column attribute and the SchemaDef constant for that column,
    /// so a column rename has to change all three.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemTaskListTasks";
        }

        /// <summary>
        /// Passing true prefixes the table name and a dot: FnGUID(true) gives
        /// "SystemTaskListTasks.GUID", and FnGUID() gives "GUID". No quoting is added.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// "TaskGroupGUID" has no underscores, so the property name and the column name match here,
        /// unlike most columns in this table.
        /// </summary>
        public string FnTaskGroupGUID(bool includeTableName = false)
        {
            string columnName = "TaskGroupGUID";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns the underscored database name "Task_Name", not the property name TaskName. SQL
        /// text must use this form.
        /// </summary>
        public string FnTaskName(bool includeTableName = false)
        {
            string columnName = "Task_Name";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// FnTaskNumber(true) gives "SystemTaskListTasks.Task_Number"; a qualified name is useful
        /// when another joined table has a column with the same name.
        /// </summary>
        public string FnTaskNumber(bool includeTableName = false)
        {
            string columnName = "Task_Number";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnStatus(bool includeTableName = false)
        {
            string columnName = "Status";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnPriority(bool includeTableName = false)
        {
            string columnName = "Priority";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// "Completed" is a single word, so the property and the column share one name. With the
        /// prefix it becomes "SystemTaskListTasks.Completed".
        /// </summary>
        public string FnCompleted(bool includeTableName = false)
        {
            string columnName = "Completed";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// The column is "Task_URL", with an underscore, while the property is TaskURL. The two
        /// differ only by that underscore.
        /// </summary>
        public string FnTaskURL(bool includeTableName = false)
        {
            string columnName = "Task_URL";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnTaskDescription(bool includeTableName = false)
        {
            string columnName = "Task_Description";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// "UserGuid" is spelled with a lower-case "uid", unlike "GUID" and "TaskGroupGUID"; the
        /// returned string keeps that exact case.
        /// </summary>
        public string FnUserGuid(bool includeTableName = false)
        {
            string columnName = "UserGuid";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Assigned_To", or "SystemTaskListTasks.Assigned_To". This is the other optional
        /// GUID column beside UserGuid.
        /// </summary>
        public string FnAssignedTo(bool includeTableName = false)
        {
            string columnName = "Assigned_To";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// This and the next three methods return the four date columns: "Open_Date", "Close_Date",
        /// "Revision_Date" and "Due_Date", each qualified the same way when asked.
        /// </summary>
        public string FnOpenDate(bool includeTableName = false)
        {
            string columnName = "Open_Date";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnCloseDate(bool includeTableName = false)
        {
            string columnName = "Close_Date";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnRevisionDate(bool includeTableName = false)
        {
            string columnName = "Revision_Date";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        public string FnDueDate(bool includeTableName = false)
        {
            string columnName = "Due_Date";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Is_Reported". Every method in this class uses the same pattern: a fixed string,
        /// plus the table prefix only when includeTableName is true.
        /// </summary>
        public string FnIsReported(bool includeTableName = false)
        {
            string columnName = "Is_Reported";
            if (includeTableName)
            {
                columnName = "SystemTaskListTasks." + columnName;
            }
            return columnName;
        }
    }
}
