/*
 * Holds the VendorInvoiceImportFile table name and its fourteen column names as strings. The names
 * are given twice, as the ordered Fields array and as named constants in the nested Field class,
 * with both lists in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceImportFile
    {
        public const string TableName = "VendorInvoiceImportFile";

        /// <summary>
        /// Readonly fixes only the array reference, not its elements, so this one shared array must
        /// not be written to; any change would reach every reader.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorInvoiceGUID",
        "Local_File_Path",
        "File_Name",
        "VendorMediaImportTemplateGUID",
        "Import_Date",
        "Status",
        "Record_Upload_Count",
        "Record_Import_Count",
        "Import_Fail_Count",
        "Estimated_Total_Cost",
        "Estimated_Foreign_Currency_Total_Cost",
        "Uploaded_Import_File",
        "Mutual_Import_Path"
        };

        /// <summary>
        /// Being const, these values are compiled into each calling assembly, so changing one needs
        /// those callers rebuilt as well.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string Local_File_Path = "Local_File_Path";
            public const string File_Name = "File_Name";
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            public const string Import_Date = "Import_Date";
            public const string Status = "Status";
            public const string Record_Upload_Count = "Record_Upload_Count";
            public const string Record_Import_Count = "Record_Import_Count";
            public const string Import_Fail_Count = "Import_Fail_Count";
            public const string Estimated_Total_Cost = "Estimated_Total_Cost";
            public const string Estimated_Foreign_Currency_Total_Cost = "Estimated_Foreign_Currency_Total_Cost";
            public const string Uploaded_Import_File = "Uploaded_Import_File";
            public const string Mutual_Import_Path = "Mutual_Import_Path";
        }
    }
}
