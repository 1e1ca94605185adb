/*
 * Produces the view name and column names of EquipmentServiceItemGlobalEdit as strings, read from
 * the matching SchemaDef constants. Each Fn method returns the bare column by default; with
 * includeTableName true it returns the view name, a dot and the column. The class keeps no fields,
 * so any instance gives the same answers in any call order. The output is raw text with no
 * quoting, ready to be placed into a query by the caller.
 */
namespace Unique.DTO.View.EquipmentServiceItemGlobalEdit
{
    /// <summary>
    /// No constructor or fields are declared, so new SchemaName() is all a caller needs before
    /// calling any method.
    /// </summary>
    public class SchemaName
    {




        /// <summary>
        /// Returns "EquipmentServiceItemGlobalEdit" with no schema prefix. Every qualified column
        /// below starts with this same string.
        /// </summary>
        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: GUID</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID() returns "GUID" and FnGUID(true) returns
            // "EquipmentServiceItemGlobalEdit.GUID". Only the qualified form stays unambiguous
            // when another joined source has a GUID column.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Equipment_or_Service_Name</summary>
        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            // Returns "Equipment_or_Service_Name", with a lowercase "or" as spelled in SchemaDef.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentorServiceName;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Equipment_Or_Service_Type</summary>
        public string FnEquipmentOrServiceType(bool includeTableName = false)
        {
            // Returns "Equipment_Or_Service_Type", with a capital O, unlike the name column above.
            // Copy the returned value rather than typing it, since the two spellings differ.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentOrServiceType;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Inventory_Policy</summary>
        public string FnInventoryPolicy(bool includeTableName = false)
        {
            // FnInventoryPolicy(true) gives "EquipmentServiceItemGlobalEdit.Inventory_Policy".
            // Only the name is produced, not the byte value.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdInventoryPolicy;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: WarehouseGUID</summary>
        public string FnWarehouseGUID(bool includeTableName = false)
        {
            // Returns "WarehouseGUID" or "EquipmentServiceItemGlobalEdit.WarehouseGUID". Keys with
            // the same name on a joined warehouse source make the qualified form the one to use
            // there.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdWarehouseGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: EquipmentServiceMainGUID</summary>
        public string FnEquipmentServiceMainGUID(bool includeTableName = false)
        {
            // The default call returns "EquipmentServiceMainGUID" unchanged from SchemaDef.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentServiceMainGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: VendorGUID</summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            // FnVendorGUID(true) yields "EquipmentServiceItemGlobalEdit.VendorGUID".
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdVendorGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Vendor</summary>
        public string FnItemVendor(bool includeTableName = false)
        {
            // Returns "Item_Vendor", a column distinct from VendorGUID above. Each has its own
            // constant and its own method.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemVendor;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Serial_Number</summary>
        public string FnSerialNumber(bool includeTableName = false)
        {
            // Qualified result: "EquipmentServiceItemGlobalEdit.Serial_Number".
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Purchase_Order_Number</summary>
        public string FnPurchaseOrderNumber(bool includeTableName = false)
        {
            // Returns "Purchase_Order_Number". The underscores are kept even though the method
            // name drops them.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdPurchaseOrderNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: SiteGUID</summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            // FnSiteGUID(true) returns "EquipmentServiceItemGlobalEdit.SiteGUID".
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Status</summary>
        public string FnItemStatus(bool includeTableName = false)
        {
            // Returns only the column name "Item_Status", never one of the column's values.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemStatus;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Total_Quantity_Available</summary>
        public string FnTotalQuantityAvailable(bool includeTableName = false)
        {
            // Gives "Total_Quantity_Available" or its qualified form. No SQL expression or
            // aggregate is built around it.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdTotalQuantityAvailable;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Is_Service_Type</summary>
        public string FnIsServiceType(bool includeTableName = false)
        {
            // FnIsServiceType(true) returns "EquipmentServiceItemGlobalEdit.Is_Service_Type".
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdIsServiceType;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Rack</summary>
        public string FnRack(bool includeTableName = false)
        {
            // Rack, Shelf and Bin are generic names. Qualifying them, as in
            // "EquipmentServiceItemGlobalEdit.Rack", keeps them apart from same-named columns
            // elsewhere in a join.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdRack;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Shelf</summary>
        public string FnShelf(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdShelf;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Bin</summary>
        public string FnBin(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdBin;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Information_1</summary>
        public string FnItemInformation1(bool includeTableName = false)
        {
            // Each numbered Item_Information column has its own method and none takes an index.
            // FnItemInformation1(true) returns
            // "EquipmentServiceItemGlobalEdit.Item_Information_1".
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation1;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Information_2</summary>
        public string FnItemInformation2(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation2;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Information_3</summary>
        public string FnItemInformation3(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation3;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }

        /// <summary>Table alias: EquipmentServiceItemGlobalEdit, Column name: Item_Information_4</summary>
        public string FnItemInformation4(bool includeTableName = false)
        {
            // Every column reachable here needs both a SchemaDef constant and a method in this
            // shape. A new view column needs both added before it can be named through SchemaName.
            string fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation4;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }


    }
}
