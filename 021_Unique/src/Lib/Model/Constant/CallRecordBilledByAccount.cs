/*
 * Holds the CallRecordBilledByAccount table name and its eight field names, as an ordered array
 * and as named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordBilledByAccount
    {
        public const string TableName = "CallRecordBilledByAccount";

        /// <summary>
        /// These are the same seven names as CallRecordUnbilledByAccount.Fields, plus
        /// Billed_Fiscal_Year as the eighth entry at index 7. Code shared by the two sets must not
        /// assume the arrays have equal lengths.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "BACGUID",
            "Extension",
            "SiteGUID",
            "Site",
            "Total_Calls",
            "Total_Cost",
            "Year_Month",
            "Billed_Fiscal_Year"
        };

        public static class Field
        {
            public const string BACGUID = "BACGUID";
            public const string Extension = "Extension";
            public const string SiteGUID = "SiteGUID";
            public const string Site = "Site";
            public const string Total_Calls = "Total_Calls";
            public const string Total_Cost = "Total_Cost";
            public const string Year_Month = "Year_Month";
            public const string Billed_Fiscal_Year = "Billed_Fiscal_Year";
        }
    }
}
