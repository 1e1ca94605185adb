/*
 * Holds the VendorMediaImportTemplateRowFilter table name and its seven column names, as the
 * Fields array and as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class VendorMediaImportTemplateRowFilter
    {
        public const string TableName = "VendorMediaImportTemplateRowFilter";

        /// <summary>
        /// VendorMediaImportTemplateRowFilterList repeats these seven names after a leading
        /// VendorMediaImportTemplateGUID.
        /// </summary>
        public static readonly string[] Fields = new string[] { 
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
            public const string GUID = "GUID";
            public const string VendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
            public const string Search_Type = "Search_Type";
            public const string Value = "Value";
            public const string End_Value = "End_Value";
            public const string Exclude_Matches = "Exclude_Matches";
            /// <summary>
            /// Order_Of_Execution is the last entry, at array index 6.
            /// </summary>
            public const string Order_Of_Execution = "Order_Of_Execution";
        }
    }
}
