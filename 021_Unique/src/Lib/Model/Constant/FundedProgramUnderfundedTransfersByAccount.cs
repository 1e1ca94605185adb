/*
 * Lists the FundedProgramUnderfundedTransfersByAccount table name and its fifteen columns. Fields
 * gives them in a fixed order, and the nested Field class gives one constant per column, each
 * equal to its name, in that same order. Several names also appear in
 * FundedProgramDynamicBillingFB60 and FV50, such as Available_Allotment and Remaining_Balance, but
 * the order differs, so an index into one Fields array does not pick the same column in another.
 */
namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramUnderfundedTransfersByAccount
    {
        public const string TableName = "FundedProgramUnderfundedTransfersByAccount";

        /// <summary>
        /// Entry 0 is GUID and entry 14 is Additional_Fund_Information; the four transferred-cost
        /// totals sit at indexes 3, 4, 5 and 8, not side by side.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            "GUID",
            "Account_Number",
            "BillingAccountGUID",
            "Total_Account_Transferred_Cost",
            "Total_Account_Foreign_Currency_Transferred_Cost",
            "Total_Funded_Program_Foreign_Currency_Transferred_Cost",
            "Available_Allotment",
            "Pending_Funded_Program_Charges",
            "Total_Funded_Program_Transferred_Cost",
            "Remaining_Balance",
            "Funded_Program",
            "Funds_Center",
            "Fund",
            "Functional_Area",
            "Additional_Fund_Information"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Total_Account_Transferred_Cost = "Total_Account_Transferred_Cost";
            public const string Total_Account_Foreign_Currency_Transferred_Cost = "Total_Account_Foreign_Currency_Transferred_Cost";
            public const string Total_Funded_Program_Foreign_Currency_Transferred_Cost = "Total_Funded_Program_Foreign_Currency_Transferred_Cost";
            public const string Available_Allotment = "Available_Allotment";
            public const string Pending_Funded_Program_Charges = "Pending_Funded_Program_Charges";
            public const string Total_Funded_Program_Transferred_Cost = "Total_Funded_Program_Transferred_Cost";
            public const string Remaining_Balance = "Remaining_Balance";
            public const string Funded_Program = "Funded_Program";
            public const string Funds_Center = "Funds_Center";
            public const string Fund = "Fund";
            public const string Functional_Area = "Functional_Area";
            public const string Additional_Fund_Information = "Additional_Fund_Information";
        }
    }
}
