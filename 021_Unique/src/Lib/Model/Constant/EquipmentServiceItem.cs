/*
 * Holds the names for the EquipmentServiceItem record set: TableName, 18 Field constants, and a
 * Fields array in declaration order. EquipmentServiceItemAvailability repeats all 18 in the same
 * order and adds EquipmentServiceItemGUID at the front.
 */
namespace Unique.Lib.Model.Constant {
    public static class EquipmentServiceItem {
        /// <summary>
        /// A const, so readers compiled against it keep this text until they are rebuilt.
        /// </summary>
        public const string TableName = "EquipmentServiceItem";

        /// <summary>
        /// Entries match the Field declarations one for one. Both lists need editing for any new
        /// name, and the shared array's elements can be changed by any caller.
        /// </summary>
        public static readonly string[] Fields = new string[] {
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
            /// <summary>
            /// Rack, Shelf and Bin follow Total_Quantity_Available in both lists. Four numbered
            /// Item_Information names, 1 to 4, come after them.
            /// </summary>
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
