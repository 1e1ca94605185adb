/*
 * Builds column and view name strings for the EquipmentServiceItemDropdown view from its SchemaDef
 * constants. Each Fn method returns the bare column name by default, or
 * "EquipmentServiceItemDropdown." followed by it when includeTableName is true. The class holds no
 * state, so results never depend on earlier calls or on which instance is used.
 */
namespace Unique.DTO.View.EquipmentServiceItemDropdown
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName;
        }

        /// <summary>Table alias: EquipmentServiceItemDropdown, Column name: GUID</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() returns "GUID", and FnGUID(true) returns
            // "EquipmentServiceItemDropdown.GUID". Use the qualified form whenever a joined source
            // also has a GUID column.
            string fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemDropdown, Column name: Equipment_or_Service_ID</summary>
        public string FnEquipmentorServiceID(bool includeTableName = false)
        {
            // Returns "Equipment_or_Service_ID", keeping the underscores and the lowercase "or"
            // exactly as in SchemaDef.
            string fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdEquipmentorServiceID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemDropdown, Column name: Serial_Number</summary>
        public string FnSerialNumber(bool includeTableName = false)
        {
            // With includeTableName set, the result is
            // "EquipmentServiceItemDropdown.Serial_Number". Nothing is quoted or bracketed.
            string fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemDropdown, Column name: Property_Identifier</summary>
        public string FnPropertyIdentifier(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdPropertyIdentifier;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemDropdown, Column name: BilledAssignmentGUID</summary>
        public string FnBilledAssignmentGUID(bool includeTableName = false)
        {
            // FnBilledAssignmentGUID(true) gives
            // "EquipmentServiceItemDropdown.BilledAssignmentGUID". The prefix is the same constant
            // that TableOrViewName() returns.
            string fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.FdBilledAssignmentGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemDropdown.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }


    }
}
