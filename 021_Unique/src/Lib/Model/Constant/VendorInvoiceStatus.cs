/*
 * Holds the VendorInvoiceStatus table name and its two column names, GUID and
 * Vendor_Invoice_Status, as an array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceStatus
    {
        public const string TableName = "VendorInvoiceStatus";

        public static readonly string[] Fields = new string[] { 
        "GUID",
        "Vendor_Invoice_Status"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Vendor_Invoice_Status = "Vendor_Invoice_Status";
        }
    }
}
