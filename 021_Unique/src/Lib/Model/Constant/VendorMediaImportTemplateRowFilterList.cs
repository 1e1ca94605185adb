/*
 * Holds the VendorMediaImportTemplateRowFilterList table name and eight column names, as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateRowFilterList
    {
        public const string TableName = "VendorMediaImportTemplateRowFilterList";

        /// <summary>
        /// VendorMediaImportTemplateGUID comes first, and the remaining seven repeat the columns of
        /// VendorMediaImportTemplateRowFilter in the same order. A column added to that table does
        /// not appear here unless it is added to both lists.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
        "VendorMediaImportTemplateGUID",
        "GUID",
        "VendorMediaImportTemplateColumnGUID",
        "Search_Type",
        "Value",
        "End_Value",
        "Exclude_Matches",
        "Order_Of_Execution"
        };

        public static class Field
        {
            public const string VendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
            public const string Search_Type = "Search_Type";
            public const string Value = "Value";
            public const string End_Value = "End_Value";
            public const string Exclude_Matches = "Exclude_Matches";
            public const string Order_Of_Execution = "Order_Of_Execution";
        }
    }
}
