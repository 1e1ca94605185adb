/*
 * Names the FundedProgramDynamicBillingFB60 table and its twenty columns as string constants, with
 * no logic of its own. TableName gives the table, Fields lists every column in one fixed order,
 * and the nested Field class exposes each column as a constant whose value equals its identifier.
 * Fields and Field hold the same twenty strings in the same order, so a column added to one has to
 * be added to the other at the same place to keep them in step.
 */
namespace Unique.Lib.Model.Constant
{
    public static class FundedProgramDynamicBillingFB60
    {
        public const string TableName = "FundedProgramDynamicBillingFB60";

        /// <summary>
        /// Static readonly fixes only the array reference; its elements stay writable, and this one
        /// array is shared by every reader of the class for the life of the process.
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
        /// Each member is a compile-time const, so its text is copied into any assembly that uses
        /// it; a changed value here does not reach such an assembly until it is rebuilt.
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
