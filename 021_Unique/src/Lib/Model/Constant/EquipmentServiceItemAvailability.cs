/*
 * Holds the names for the EquipmentServiceItemAvailability record set: TableName, 19 Field
 * constants, and a Fields array in declaration order. After its first entry, the list is exactly
 * the 18 names of EquipmentServiceItem, in the same order.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItemAvailability {
        /// <summary>
        /// Inlined as a const into compiled readers, so those readers need a rebuild after a
        /// change.
        /// </summary>
        public const string TableName = "EquipmentServiceItemAvailability";

        /// <summary>
        /// EquipmentServiceItemGUID is first and GUID second, so Fields[0] is not GUID here. The
        /// two are distinct names. The array's elements can still be overwritten by callers.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.EquipmentServiceItemGUID,
            Field.GUID,
            Field.EquipmentServiceMainGUID,
            Field.Equipment_or_Service_ID,
            Field.Property_Identifier,
            Field.WarehouseGUID,
            Field.VendorGUID,
            Field.Serial_Number,
            Field.Purchase_Order_Number,
            Field.SiteGUID,
            Field.Item_Status,
            Field.Total_Quantity_Available,
            Field.Rack,
            Field.Shelf,
            Field.Bin,
            Field.Item_Information_1,
            Field.Item_Information_2,
            Field.Item_Information_3,
            Field.Item_Information_4
        };

        public static class Field {

            /// <summary>
            /// Each value matches its identifier exactly. This is the one name that
            /// EquipmentServiceItem does not carry.
            /// </summary>
            public const string EquipmentServiceItemGUID = "EquipmentServiceItemGUID";
            public const string GUID = "GUID";
            public const string EquipmentServiceMainGUID = "EquipmentServiceMainGUID";
            public const string Equipment_or_Service_ID = "Equipment_or_Service_ID";
            public const string Property_Identifier = "Property_Identifier";
            public const string WarehouseGUID = "WarehouseGUID";
            public const string VendorGUID = "VendorGUID";
            public const string Serial_Number = "Serial_Number";
            public const string Purchase_Order_Number = "Purchase_Order_Number";
            public const string SiteGUID = "SiteGUID";
            public const string Item_Status = "Item_Status";
            public const string Total_Quantity_Available = "Total_Quantity_Available";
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
