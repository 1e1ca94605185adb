namespace Unique.DTO.View.EquipmentServiceItemAvailability
{
    /// <summary>
    /// Nineteen const column names, compiled into callers, so rebuild dependents after any change.
    /// EquipmentServiceItemGUID and GUID are separate columns and must not be swapped. Many names
    /// repeat those of the global-edit view, but this view has no Inventory_Policy, Item_Vendor,
    /// Is_Service_Type, or name and type columns.
    /// </summary>
    public class SchemaDef
    {

        /// <summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemAvailability";
     
        /// <summary>Use for npocoexpression</summary>
        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdGUID = "GUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdEquipmentorServiceID = "Equipment_or_Service_ID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdPropertyIdentifier = "Property_Identifier";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdWarehouseGUID = "WarehouseGUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdVendorGUID = "VendorGUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdSerialNumber = "Serial_Number";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdSiteGUID = "SiteGUID";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdItemStatus = "Item_Status";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdTotalQuantityAvailable = "Total_Quantity_Available";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdRack = "Rack";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdShelf = "Shelf";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdBin = "Bin";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdItemInformation1 = "Item_Information_1";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdItemInformation2 = "Item_Information_2";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdItemInformation3 = "Item_Information_3";
 
        /// <summary>Use for npocoexpression</summary>
        public const string FdItemInformation4 = "Item_Information_4";

    }
}
