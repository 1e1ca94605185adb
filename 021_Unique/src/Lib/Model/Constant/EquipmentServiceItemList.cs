/*
 * Holds the table name and column names for EquipmentServiceItemList as string constants, so code
 * that builds or reads rows can name a column by a checked symbol instead of a typed literal.
 * Fields lists the same 21 names as the Field constants, in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceItemList
    {
        public const string TableName = @"EquipmentServiceItemList";
        /// <summary>
        /// The array repeats each name as its own literal instead of referring to Field, so a
        /// renamed column has to be changed here and in Field. readonly fixes only the array
        /// reference; an element written by any caller would change the list for every later
        /// reader.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "EquipmentServiceMainGUID", "Equipment_or_Service_ID", "Property_Identifier", "WarehouseGUID", "VendorGUID", "Serial_Number", "Purchase_Order_Number", "SiteGUID", "Item_Status", "Total_Quantity_Available", "Total_Quantity_Used", "Assigned", "EquipmentServiceItemGUID", "Rack", "Shelf", "Bin", "Item_Information_1", "Item_Information_2", "Item_Information_3", "Item_Information_4" };

        /// <summary>
        /// Every constant's value is spelled exactly as its identifier.
        /// </summary>
        public static class Field
        {
            public const string GUID = @"GUID";
            public const string EquipmentServiceMainGUID = @"EquipmentServiceMainGUID";
            public const string Equipment_or_Service_ID = @"Equipment_or_Service_ID";
            public const string Property_Identifier = @"Property_Identifier";
            public const string WarehouseGUID = @"WarehouseGUID";
            public const string VendorGUID = @"VendorGUID";
            public const string Serial_Number = @"Serial_Number";
            public const string Purchase_Order_Number = @"Purchase_Order_Number";
            public const string SiteGUID = @"SiteGUID";
            public const string Item_Status = @"Item_Status";
            public const string Total_Quantity_Available = @"Total_Quantity_Available";
            public const string Total_Quantity_Used = @"Total_Quantity_Used";
            public const string Assigned = @"Assigned";
            public const string EquipmentServiceItemGUID = @"EquipmentServiceItemGUID";
            public const string Rack = @"Rack";
            public const string Shelf = @"Shelf";
            public const string Bin = @"Bin";
            public const string Item_Information_1 = @"Item_Information_1";
            public const string Item_Information_2 = @"Item_Information_2";
            public const string Item_Information_3 = @"Item_Information_3";
            public const string Item_Information_4 = @"Item_Information_4";

        }
    }
}
