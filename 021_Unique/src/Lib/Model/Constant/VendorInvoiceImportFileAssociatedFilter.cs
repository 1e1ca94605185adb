/*
 * Holds the name of the VendorInvoiceImportFileAssociatedFilters table and its three column names,
 * as an ordered array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorInvoiceImportFileAssociatedFilter
    {
        /// <summary>
        /// The table name ends in Filters, unlike the class name.
        /// </summary>
        public const string TableName = "VendorInvoiceImportFileAssociatedFilters";

        public static readonly string[] Fields = new string[] { 
        "VendorInvoiceImportFileGUID",
        "FilterType",
        "AssociatedGUID"
        };

        public static class Field
        {
            public const string VendorInvoiceImportFileGUID = "VendorInvoiceImportFileGUID";
            public const string FilterType = "FilterType";
            public const string AssociatedGUID = "AssociatedGUID";
        }
    }
}
