/*
 * Holds the FundedProgramDynamicBillingFV50 table name and its column names as strings. The column
 * list is the same twenty names, in the same order, as in FundedProgramDynamicBillingFB60, and
 * only TableName differs. Fields gives the full ordered list and the nested Field class gives each
 * name as a separate constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramDynamicBillingFV50
    {
        /// <summary>
        /// This value is the only thing that sets this class apart from
        /// FundedProgramDynamicBillingFB60, so code copied between the two needs this name checked.
        /// </summary>
        public const string TableName = "FundedProgramDynamicBillingFV50";

        /// <summary>
        /// Position in this array is the column order: entry 0 is GUID and entry 19 is
        /// Remaining_Balance, the same indexes as in the FB60 list.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            "GUID",
            "BillingRunGUID",
            "Vendor_Name",
            "Invoice_Number",
            "Exchange_Rate_Type",
            "Billing_Currency",
            "Exchange_Rate",
            "Account_Number",
            "BillingAccountGUID",
            "FundedAccountAssocGUID",
            "Pending_Account_Charges",
            "Pending_Account_Foreign_Currency_Charges",
            "Funds_Center",
            "Fund",
            "Functional_Area",
            "Funded_Program",
            "Additional_Fund_Information",
            "Available_Allotment",
            "Pending_Funded_Program_Charges",
            "Remaining_Balance"
        };

        /// <summary>
        /// Every constant equals its own identifier, for example Field.Exchange_Rate is
        /// "Exchange_Rate", so renaming a column means editing the identifier, the string and the
        /// matching Fields entry together.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Exchange_Rate = "Exchange_Rate";
            public const string Account_Number = "Account_Number";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
            public const string Pending_Account_Charges = "Pending_Account_Charges";
            public const string Pending_Account_Foreign_Currency_Charges = "Pending_Account_Foreign_Currency_Charges";
            public const string Funds_Center = "Funds_Center";
            public const string Fund = "Fund";
            public const string Functional_Area = "Functional_Area";
            public const string Funded_Program = "Funded_Program";
            public const string Additional_Fund_Information = "Additional_Fund_Information";
            public const string Available_Allotment = "Available_Allotment";
            public const string Pending_Funded_Program_Charges = "Pending_Funded_Program_Charges";
            public const string Remaining_Balance = "Remaining_Balance";
        }
    }
}
