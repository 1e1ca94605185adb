/*
 * Holds the VendorMediaImportProjectFile table name and its ten column names as strings, in the
 * Fields array and again as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectFile
    {
        public const string TableName = "VendorMediaImportProjectFile";

        /// <summary>
        /// Apart from VendorMediaImportProjectGroupGUID and Total_Cost, the other eight names also
        /// appear among the columns of VendorInvoiceImportFile.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorMediaImportProjectGroupGUID",
        "Local_File_Path",
        "File_Name",
        "Import_Date",
        "Status",
        "Record_Upload_Count",
        "Record_Import_Count",
        "Import_Fail_Count",
        "Total_Cost"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";
            public const string Local_File_Path = "Local_File_Path";
            public const string File_Name = "File_Name";
            public const string Import_Date = "Import_Date";
            public const string Status = "Status";
            /// <summary>
            /// Three count columns cover uploaded, imported and failed records.
            /// </summary>
            public const string Record_Upload_Count = "Record_Upload_Count";
            public const string Record_Import_Count = "Record_Import_Count";
            public const string Import_Fail_Count = "Import_Fail_Count";
            /// <summary>
            /// Total_Cost here has no Estimated_ prefix, unlike the cost columns of
            /// VendorInvoiceImportFile.
            /// </summary>
            public const string Total_Cost = "Total_Cost";
        }
    }
}
