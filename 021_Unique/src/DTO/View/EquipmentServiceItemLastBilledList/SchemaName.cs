/*
 * Returns the EquipmentServiceItemLastBilledList view name and its column names from SchemaDef.
 * Each Fn method returns the bare name unless includeTableName is true, in which case it prepends
 * the view name and a dot. The class keeps no state, so any instance gives the same strings.
 */
namespace Unique.DTO.View.EquipmentServiceItemLastBilledList
{
    public class SchemaName
    {




        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.TableOrViewName;
        }

        /// <summary>Table alias: EquipmentServiceItemLastBilledList, Column name: GUID</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) returns "EquipmentServiceItemLastBilledList.GUID". This is the form to
            // use when a joined source also has a GUID column.
            string fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemLastBilledList, Column name: Delete_Date</summary>
        public string FnDeleteDate(bool includeTableName = false)
        {
            // Returns "Delete_Date", only the column name and not a date value.
            string fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdDeleteDate;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemLastBilledList, Column name: Last_Bill_Date</summary>
        public string FnLastBillDate(bool includeTableName = false)
        {
            // Qualified result: "EquipmentServiceItemLastBilledList.Last_Bill_Date".
            string fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdLastBillDate;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemLastBilledList, Column name: Last_Run_Date</summary>
        public string FnLastRunDate(bool includeTableName = false)
        {
            // Returns "Last_Run_Date" by default. With true it becomes
            // "EquipmentServiceItemLastBilledList.Last_Run_Date".
            string fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.FdLastRunDate;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemLastBilledList.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }


    }
}
