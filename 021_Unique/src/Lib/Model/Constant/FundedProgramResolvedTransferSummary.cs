/*
 * Gives the FundedProgramResolvedTransferSummary table name and its four columns, listed in order
 * in Fields and one by one in the nested Field class with matching values.
 */
namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramResolvedTransferSummary
    {
        public const string TableName = "FundedProgramResolvedTransferSummary";

        /// <summary>
        /// The order is GUID, Resolution_Date, then the two resolved-cost totals.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            "GUID",
            "Resolution_Date",
            "Total_Account_Resolved_Cost",
            "Total_Account_Foreign_Currency_Resolved_Cost"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Resolution_Date = "Resolution_Date";
            public const string Total_Account_Resolved_Cost = "Total_Account_Resolved_Cost";
            public const string Total_Account_Foreign_Currency_Resolved_Cost = "Total_Account_Foreign_Currency_Resolved_Cost";
        }
    }
}
