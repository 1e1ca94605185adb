/*
 * Holds the VendorInvoiceImportFile_CESTemp table name and its six column names as strings, listed
 * in the Fields array and again as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceImportFile_CESTemp
    {
        public const string TableName = "VendorInvoiceImportFile_CESTemp";

        /// <summary>
        /// Four of these names, GUID, VendorInvoiceGUID, File_Name and Mutual_Import_Path, also
        /// appear among the VendorInvoiceImportFile columns.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorInvoiceGUID",
        "File_Name",
        "Mutual_Import_Path",
        "File_Data",
        "File_Data_Size"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string File_Name = "File_Name";
            public const string Mutual_Import_Path = "Mutual_Import_Path";
            public const string File_Data = "File_Data";
            public const string File_Data_Size = "File_Data_Size";
        }
    }
}
