/*
 * Turns the constant names in this view's SchemaDef into strings for building queries against the
 * EquipmentServiceItemAvailability view. Each Fn method reads one column constant. When asked, it
 * puts the view name and a dot in front of it, so a join can name a column such as GUID or
 * SiteGUID without ambiguity. The class has no fields, so any instance returns the same strings
 * and calls can come in any order. Nothing is quoted or bracketed: the result is the raw names
 * joined by a dot.
 */
namespace Unique.DTO.View.EquipmentServiceItemAvailability
{
    /// <summary>
    /// The methods are instance members, so callers need an object. With no fields, one shared
    /// instance serves as well as many.
    /// </summary>
    public class SchemaName
    {

        

      
        /// <summary>
        /// Returns the bare view name with no schema prefix. It is the same string every Fn method
        /// below puts in front of a column when includeTableName is true.
        /// </summary>
        public string TableOrViewName()
        {
            return DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: EquipmentServiceItemGUID</summary>
        public string FnEquipmentServiceItemGUID(bool includeTableName = false)
        {
            // Starts from the unqualified column name. With the default false this is the whole
            // result, so FnEquipmentServiceItemGUID() returns "EquipmentServiceItemGUID".
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdEquipmentServiceItemGUID;
            if (includeTableName)
            {
                // Qualifying gives "EquipmentServiceItemAvailability.EquipmentServiceItemGUID".
                // The prefix comes from the same SchemaDef constant that TableOrViewName()
                // returns, so changing the view name there changes both at once.
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: GUID</summary>
        public string FnGUID(bool includeTableName = false)
        {
            // GUID is a generic column name. If this view is joined with another source that also
            // has a GUID column, the unqualified name is ambiguous in SQL, so pass true to get
            // "EquipmentServiceItemAvailability.GUID".
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: EquipmentServiceMainGUID</summary>
        public string FnEquipmentServiceMainGUID(bool includeTableName = false)
        {
            // FnEquipmentServiceMainGUID(true) yields
            // "EquipmentServiceItemAvailability.EquipmentServiceMainGUID". The default yields
            // "EquipmentServiceMainGUID" alone.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdEquipmentServiceMainGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Equipment_or_Service_ID</summary>
        public string FnEquipmentorServiceID(bool includeTableName = false)
        {
            // The C# name drops the underscores, but the returned string keeps them:
            // "Equipment_or_Service_ID", or
            // "EquipmentServiceItemAvailability.Equipment_or_Service_ID" when qualified.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdEquipmentorServiceID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Property_Identifier</summary>
        public string FnPropertyIdentifier(bool includeTableName = false)
        {
            // The text is returned exactly as stored in SchemaDef, so "Property_Identifier" must
            // match the view's column spelling and case wherever the database compares them that
            // way.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdPropertyIdentifier;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: WarehouseGUID</summary>
        public string FnWarehouseGUID(bool includeTableName = false)
        {
            // FnWarehouseGUID(true) returns "EquipmentServiceItemAvailability.WarehouseGUID". This
            // helps when a query also reads a warehouse source whose own key columns share names
            // with this view.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdWarehouseGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: VendorGUID</summary>
        public string FnVendorGUID(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdVendorGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Serial_Number</summary>
        public string FnSerialNumber(bool includeTableName = false)
        {
            // Returns "Serial_Number". Because SchemaDef fields are C# constants, a caller in
            // another assembly that reads SchemaDef directly keeps the old text until it is
            // rebuilt, while calls through this method pick up the value compiled into this
            // assembly.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdSerialNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Purchase_Order_Number</summary>
        public string FnPurchaseOrderNumber(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdPurchaseOrderNumber;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: SiteGUID</summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdSiteGUID;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Item_Status</summary>
        public string FnItemStatus(bool includeTableName = false)
        {
            // FnItemStatus() gives only the column name "Item_Status". It says nothing about the
            // values the column holds.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdItemStatus;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Total_Quantity_Available</summary>
        public string FnTotalQuantityAvailable(bool includeTableName = false)
        {
            // Yields the name "Total_Quantity_Available" or its qualified form. No SQL expression
            // or aggregate is built around it.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdTotalQuantityAvailable;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Rack</summary>
        public string FnRack(bool includeTableName = false)
        {
            // Rack, Shelf and Bin are short generic names. Qualifying them, as in
            // "EquipmentServiceItemAvailability.Rack", keeps them distinct from same-named columns
            // of any joined source.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdRack;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Shelf</summary>
        public string FnShelf(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdShelf;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Bin</summary>
        public string FnBin(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdBin;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Item_Information_1</summary>
        public string FnItemInformation1(bool includeTableName = false)
        {
            // Each numbered Item_Information column has its own method and no method takes an
            // index. To get "Item_Information_3", call FnItemInformation3.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdItemInformation1;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Item_Information_2</summary>
        public string FnItemInformation2(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdItemInformation2;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Item_Information_3</summary>
        public string FnItemInformation3(bool includeTableName = false)
        {
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdItemInformation3;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
 
        /// <summary>Table alias: EquipmentServiceItemAvailability, Column name: Item_Information_4</summary>
        public string FnItemInformation4(bool includeTableName = false)
        {
            // FnItemInformation4(true) returns
            // "EquipmentServiceItemAvailability.Item_Information_4". Each column needs both a
            // SchemaDef constant and a method like this one to be reachable through SchemaName.
            string fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.FdItemInformation4;
            if (includeTableName)
            {
                fieldName = DTO.View.EquipmentServiceItemAvailability.SchemaDef.TableOrViewName + "." + fieldName;
            }
            return fieldName;
        }
    }
}
