/*
 * Holds the VendorMediaImportEquipmentServiceDetailSingle table name and its seventeen column
 * names as strings, in the Fields array and again as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportEquipmentServiceDetailSingle
    {
        public const string TableName = "VendorMediaImportEquipmentServiceDetailSingle";

        /// <summary>
        /// No GUID column appears here. The only GUID-named columns are the last three,
        /// VendorMediaImportProjectGUID, VendorMediaImportPrjFileGUID and
        /// VendorMediaImportPrjGroupGUID; two of them use the shortened Prj spelling, and each must
        /// be written exactly as shown.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "Item_Number_or_Name",
        "Equipment_or_Service_Type",
        "Equipment_or_Service_Name",
        "Part_Name",
        "Install_Date",
        "Delete_Date",
        "Quantity",
        "Amount_Billed",
        "One_Time_Cost",
        "Serial_Number",
        "Location",
        "Bill_From_Date",
        "Bill_To_Date",
        "Vendor_Equipment_Name",
        "VendorMediaImportProjectGUID",
        "VendorMediaImportPrjFileGUID",
        "VendorMediaImportPrjGroupGUID"
        };

        public static class Field
        {
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            public const string Equipment_or_Service_Type = "Equipment_or_Service_Type";
            public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
            public const string Part_Name = "Part_Name";
            /// <summary>
            /// Install_Date and Delete_Date, together with Bill_From_Date and Bill_To_Date further
            /// down, are the four date-named columns.
            /// </summary>
            public const string Install_Date = "Install_Date";
            public const string Delete_Date = "Delete_Date";
            public const string Quantity = "Quantity";
            /// <summary>
            /// Amount_Billed and One_Time_Cost are the two cost-named columns, next to Quantity.
            /// </summary>
            public const string Amount_Billed = "Amount_Billed";
            public const string One_Time_Cost = "One_Time_Cost";
            public const string Serial_Number = "Serial_Number";
            public const string Location = "Location";
            public const string Bill_From_Date = "Bill_From_Date";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Vendor_Equipment_Name = "Vendor_Equipment_Name";
            public const string VendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
            public const string VendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
            public const string VendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
        }
    }
}
