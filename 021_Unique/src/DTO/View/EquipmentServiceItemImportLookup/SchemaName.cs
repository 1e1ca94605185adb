/*
 * Returns the name of the EquipmentServiceItemImportLookup view and its columns as strings, drawn
 * from SchemaDef constants. Each Fn method gives the bare column by default, or prefixes
 * "EquipmentServiceItemImportLookup." when includeTableName is true. Without fields, every
 * instance behaves identically and calls need no particular order.
 */
namespace Unique.DTO.View.EquipmentServiceItemImportLookup
{
    public class SchemaName
    {




        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName;
        }

        /// <summary>Table alias: EquipmentServiceItemImportLookup, Column name: GUID</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() returns "GUID" and FnGUID(true) returns
            // "EquipmentServiceItemImportLookup.GUID".
            string fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemImportLookup, Column name: Equipment_Name</summary>
        public string FnEquipmentName(bool includeTableName = false)
        {
            // Returns "Equipment_Name", with the underscore kept from SchemaDef.
            string fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdEquipmentName;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemImportLookup, Column name: Part_Number</summary>
        public string FnPartNumber(bool includeTableName = false)
        {
            // Qualified form: "EquipmentServiceItemImportLookup.Part_Number". Nothing is quoted or
            // bracketed.
            string fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdPartNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemImportLookup, Column name: Serial_Number</summary>
        public string FnSerialNumber(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemImportLookup, Column name: BillableItemSite</summary>
        public string FnBillableItemSite(bool includeTableName = false)
        {
            // Returns "BillableItemSite", which has no underscores, unlike most names in this
            // view.
            string fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.FdBillableItemSite;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemImportLookup.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }


    }
}
