/*
 * Gives the CallRecordUnbilledByAccount table name and its seven field names, as an ordered array
 * and as named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordUnbilledByAccount
    {
        public const string TableName = "CallRecordUnbilledByAccount";

        /// <summary>
        /// These match the first seven entries of CallRecordBilledByAccount.Fields in the same
        /// order; only Billed_Fiscal_Year is absent.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "BACGUID",
            "Extension",
            "SiteGUID",
            "Site",
            "Total_Calls",
            "Total_Cost",
            "Year_Month"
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
        }
    }
}
