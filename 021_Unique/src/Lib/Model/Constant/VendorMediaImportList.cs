/*
 * Holds the VendorMediaImportList table name and nine column names, as an array and as Field
 * constants. The first seven match the columns of VendorMediaImportProject in order, and
 * Vendor_Name and Vendor_Email_Address are added at the end.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportList
    {
        public const string TableName = "VendorMediaImportList";

        /// <summary>
        /// The array is written on one line but keeps the same order as the Field constants.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "VendorGUID", "Import_Name", "ExchangeRateGUID", "Month", "Fiscal_Year", "Default_Install_Date", "Vendor_Name", "Vendor_Email_Address"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string VendorGUID = "VendorGUID";
            public const string Import_Name = "Import_Name";
            public const string ExchangeRateGUID = "ExchangeRateGUID";
            public const string Month = "Month";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Default_Install_Date = "Default_Install_Date";
            public const string Vendor_Name = "Vendor_Name";
            public const string Vendor_Email_Address = "Vendor_Email_Address";
        }
    }
}
