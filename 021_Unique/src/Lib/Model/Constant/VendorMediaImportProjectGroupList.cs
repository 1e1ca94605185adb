/*
 * Holds the VendorMediaImportProjectGroupList table name and eleven column names, as the ordered
 * Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportProjectGroupList
    {
        public const string TableName = "VendorMediaImportProjectGroupList";

        /// <summary>
        /// Names here are spelled ExchangeGUID and TemplateGUID, whereas VendorMediaImportProject
        /// and VendorMediaImportProjectGroup use ExchangeRateGUID and
        /// VendorMediaImportTemplateGUID; each string must be used exactly as listed.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "GUID",
        "ProjectGUID",
        "Disabled",
        "VendorGUID",
        "TemplateGUID",
        "Template_Name",
        "Import_Name",
        "Month",
        "Fiscal_Year",
        "ExchangeGUID",
        "Default_Install_Date"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string ProjectGUID = "ProjectGUID";
            /// <summary>
            /// Disabled also appears among the VendorMediaImportTemplate columns.
            /// </summary>
            public const string Disabled = "Disabled";
            public const string VendorGUID = "VendorGUID";
            public const string TemplateGUID = "TemplateGUID";
            public const string Template_Name = "Template_Name";
            public const string Import_Name = "Import_Name";
            public const string Month = "Month";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string ExchangeGUID = "ExchangeGUID";
            public const string Default_Install_Date = "Default_Install_Date";
        }
    }
}
