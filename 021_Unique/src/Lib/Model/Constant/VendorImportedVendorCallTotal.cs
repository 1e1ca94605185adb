/*
 * Declares the VendorImportedVendorCallTotals name string and five field names, as Field consts
 * equal to their identifiers and in order in Fields; there is no plain GUID name, so
 * VendorInvoiceGUID is Fields[0] and the four totals follow.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorImportedVendorCallTotal
    {
        public const string TableName = "VendorImportedVendorCallTotals";

        public static readonly string[] Fields =
        {
            Field.VendorInvoiceGUID,
            Field.Total_Calls,
            Field.Total_Duration,
            Field.Total_Cost,
            Field.Total_Foreign_Currency_Cost
        };

        public static class Field
        {
            public const string VendorInvoiceGUID = "VendorInvoiceGUID";
            public const string Total_Calls = "Total_Calls";
            public const string Total_Duration = "Total_Duration";
            public const string Total_Cost = "Total_Cost";
            public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
        }
    }
}
