/*
 * Holds the names for the EquipmentServiceItemGlobalEdit record set: TableName, 21 Field
 * constants, and a Fields array in declaration order. It carries most of EquipmentServiceItem's
 * names plus Equipment_or_Service_Name, Equipment_Or_Service_Type, Inventory_Policy, Item_Vendor
 * and Is_Service_Type.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemGlobalEdit {
        public const string TableName = "EquipmentServiceItemGlobalEdit";

        /// <summary>
        /// Entries follow Field exactly. Any new name must be placed in both lists, and readonly
        /// does not protect the elements.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID,
            Field.Equipment_or_Service_Name,
            Field.Equipment_Or_Service_Type,
            Field.Inventory_Policy,
            Field.WarehouseGUID,
            Field.EquipmentServiceMainGUID,
            Field.VendorGUID,
            Field.Item_Vendor,
            Field.Serial_Number,
            Field.Purchase_Order_Number,
            Field.SiteGUID,
            Field.Item_Status,
            Field.Total_Quantity_Available,
            Field.Is_Service_Type,
            Field.Rack,
            Field.Shelf,
            Field.Bin,
            Field.Item_Information_1,
            Field.Item_Information_2,
            Field.Item_Information_3,
            Field.Item_Information_4
        };

        public static class Field {

            public const string GUID = "GUID";
            /// <summary>
            /// This class mixes spellings: the Name uses a lowercase or, and the Type on the next
            /// line uses a capital O. Each string must be used exactly as written here.
            /// </summary>
            public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
            public const string Equipment_Or_Service_Type = "Equipment_Or_Service_Type";
            public const string Inventory_Policy = "Inventory_Policy";
            public const string WarehouseGUID = "WarehouseGUID";
            public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
            public const string VendorGUID = "VendorGUID";
            /// <summary>
            /// Item_Vendor sits next to VendorGUID as a separate name.
            /// </summary>
            public const string Item_Vendor = "Item_Vendor";
            public const string Serial_Number = "Serial_Number";
            public const string Purchase_Order_Number = "Purchase_Order_Number";
            public const string SiteGUID = "SiteGUID";
            public const string Item_Status = "Item_Status";
            public const string Total_Quantity_Available = "Total_Quantity_Available";
            public const string Is_Service_Type = "Is_Service_Type";
            public const string Rack = "Rack";
            public const string Shelf = "Shelf";
            public const string Bin = "Bin";
            public const string Item_Information_1 = "Item_Information_1";
            public const string Item_Information_2 = "Item_Information_2";
            public const string Item_Information_3 = "Item_Information_3";
            public const string Item_Information_4 = "Item_Information_4";
        }
    }
}
