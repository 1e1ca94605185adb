namespace Unique.DTO.View.EquipmentServiceItemGlobalEdit
{
    /// <summary>
    /// Twenty column names for the bulk-edit view. They are const, so dependent assemblies keep the
    /// old text until rebuilt. Spelling must match exactly: Equipment_or_Service_Name has a
    /// lower-case "or", while Equipment_Or_Service_Type has "Or". Both must match the view and the
    /// Column literals in DTOBasic. Serial_Number, SiteGUID, Rack, Shelf and Bin also appear in the
    /// availability view, so qualify them when the two views are joined.
    /// </summary>
    public class SchemaDef
    {
        ///<summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemGlobalEdit";

        ///<summary>Use for npocoexpression</summary>
        public const string FdGUID = "GUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentorServiceName = "Equipment_or_Service_Name";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";

        ///<summary>Use for npocoexpression</summary>
        public const string FdInventoryPolicy = "Inventory_Policy";

        ///<summary>Use for npocoexpression</summary>
        public const string FdWarehouseGUID = "WarehouseGUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdVendorGUID = "VendorGUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemVendor = "Item_Vendor";

        ///<summary>Use for npocoexpression</summary>
        public const string FdSerialNumber = "Serial_Number";

        ///<summary>Use for npocoexpression</summary>
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";

        ///<summary>Use for npocoexpression</summary>
        public const string FdSiteGUID = "SiteGUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemStatus = "Item_Status";

        ///<summary>Use for npocoexpression</summary>
        public const string FdTotalQuantityAvailable = "Total_Quantity_Available";

        ///<summary>Use for npocoexpression</summary>
        public const string FdIsServiceType = "Is_Service_Type";

        ///<summary>Use for npocoexpression</summary>
        public const string FdRack = "Rack";

        ///<summary>Use for npocoexpression</summary>
        public const string FdShelf = "Shelf";

        ///<summary>Use for npocoexpression</summary>
        public const string FdBin = "Bin";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemInformation1 = "Item_Information_1";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemInformation2 = "Item_Information_2";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemInformation3 = "Item_Information_3";

        ///<summary>Use for npocoexpression</summary>
        public const string FdItemInformation4 = "Item_Information_4";

        
    }
}
