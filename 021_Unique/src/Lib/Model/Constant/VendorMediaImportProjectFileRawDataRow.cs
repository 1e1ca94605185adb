/*
 * Holds the VendorMediaImportProjectFileRawDataRow table name and its seven column names, as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectFileRawDataRow
    {
        public const string TableName = "VendorMediaImportProjectFileRawDataRow";

        /// <summary>
        /// Compared with VendorInvoiceImportFileRawDataRow, the Row_Number and Row_Data columns
        /// match, but this table has Import_Group_GUID, Import_Processed and Failed_Status where
        /// that one has Process_Status and Failure_Information_Message.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportProjectFileGUID",
        "Row_Number",
        "Row_Data",
        "Import_Group_GUID",
        "Import_Processed",
        "Failed_Status"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";
            public const string Row_Number = "Row_Number";
            public const string Row_Data = "Row_Data";
            public const string Import_Group_GUID = "Import_Group_GUID";
            public const string Import_Processed = "Import_Processed";
            public const string Failed_Status = "Failed_Status";
        }
    }
}
