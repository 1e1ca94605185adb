/*
 * Holds the VendorMediaImportProject table name and its seven column names, as the ordered Fields
 * array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProject
    {
        public const string TableName = "VendorMediaImportProject";

        /// <summary>
        /// VendorMediaImportList repeats these seven names as its first seven, so a rename here
        /// leaves that list unchanged unless it is edited too.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "VendorGUID", "Import_Name", "ExchangeRateGUID", "Month", "Fiscal_Year", "Default_Install_Date"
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
        }
    }
}
