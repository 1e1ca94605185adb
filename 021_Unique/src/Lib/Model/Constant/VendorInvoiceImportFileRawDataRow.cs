/*
 * Holds the VendorInvoiceImportFileRawDataRow table name and its six column names, once as the
 * ordered Fields array and once as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceImportFileRawDataRow
    {
        public const string TableName = "VendorInvoiceImportFileRawDataRow";

        public static readonly string[] Fields = new string[] { 
        "GUID",
        "VendorInvoiceImportFileGUID",
        "Row_Number",
        "Row_Data",
        "Process_Status",
        "Failure_Information_Message"
        };

        /// <summary>
        /// Adding a column means adding it both here and in Fields, since neither list is built
        /// from the other.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorInvoiceImportFileGUID = "VendorInvoiceImportFileGUID";
            public const string Row_Number = "Row_Number";
            public const string Row_Data = "Row_Data";
            public const string Process_Status = "Process_Status";
            public const string Failure_Information_Message = "Failure_Information_Message";
        }
    }
}
