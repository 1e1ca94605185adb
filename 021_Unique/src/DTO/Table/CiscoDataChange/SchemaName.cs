/*
 * Returns the Cisco_Data_Change table name and its column names as strings, either alone or
 * qualified with the table name; it holds no state and is the SchemaName type argument given to
 * InstanceTableQuery by Query.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoDataChange
{
    public class SchemaName
    {
        /// <summary>
        /// This text, with underscores, must equal SchemaDef.TableOrViewName and the TableName
        /// attribute on DTOBasic, or qualified names will point at a different table.
        /// </summary>
        public string TableOrViewName()
        {
            return (@"Cisco_Data_Change");
        }

        /// <summary>
        /// With includeTableName true this returns "Cisco_Data_Change.GUID", otherwise just "GUID".
        /// The other methods follow the same pattern and add no quoting or escaping.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnSwitchGuid(bool includeTableName = false)
        {
            // Unlike the sibling tables this column is SwitchGuid, so FnSwitchGuid(true) returns
            // "Cisco_Data_Change.SwitchGuid".
            string fieldName = "SwitchGuid";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnLastUpdateDate(bool includeTableName = false)
        {
            // Last_Update_Date is the column behind the DateTime property LastUpdateDate; the C#
            // name drops the underscores.
            string fieldName = "Last_Update_Date";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnQueueId(bool includeTableName = false)
        {
            string fieldName = "Queue_Id";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnFirstChangeId(bool includeTableName = false)
        {
            string fieldName = "First_Change_Id";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnLastChangeId(bool includeTableName = false)
        {
            string fieldName = "Last_Change_Id";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }

        public string FnNextStartChangeId(bool includeTableName = false)
        {
            // FnNextStartChangeId(true) gives "Cisco_Data_Change.Next_Start_Change_Id"; the
            // default call gives only "Next_Start_Change_Id".
            string fieldName = "Next_Start_Change_Id";

            if (includeTableName == true)
                return (@"Cisco_Data_Change" + "." + fieldName);

            return (fieldName);
        }
    }
}
