/*
 * Names the BillingPeriodFV50 table and its 21 columns as string constants, and Fields lists each
 * Field constant once in declaration order. Its columns match BillingPeriodFB60 name for name and
 * in order, so only TableName separates the two. BillingPeriodFV50ByFunded keeps these columns
 * less GUID, Copied, Invoice_Number, FundedAccountAssocGUID and Vendor_Name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodFV50
    {
        public const string TableName = "BillingPeriodFV50";
        /// <summary>
        /// Readonly stops the array from being replaced, not its contents from changing; one shared
        /// instance serves all callers, so none should write into it.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingRunGUID,
            Field.Copied,
            Field.Vendor_Name,
            Field.Invoice_Number,
            Field.Exchange_Rate_Type,
            Field.Billing_Currency,
            Field.Account_Number,
            Field.Pending_Account_Charges,
            Field.Pending_Account_Foreign_Currency_Charges,
            Field.Funds_Center,
            Field.Fund,
            Field.Functional_Area,
            Field.Funded_Program,
            Field.Additional_Fund_Information,
            Field.Available_Allotment,
            Field.Pending_Funded_Program_Charges,
            Field.Remaining_Balance,

            Field.FundedProgramGUID,
            Field.BillingAccountGUID,
            Field.FundedAccountAssocGUID
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// BillingRunGUID is the second column here and the first in BillingPeriodFV50ByFunded,
            /// which has no column named GUID.
            /// </summary>
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Copied = "Copied";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// Charges come as a plain amount and a Foreign_Currency amount, read alongside
            /// Exchange_Rate_Type and Billing_Currency.
            /// </summary>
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

            /// <summary>
            /// These three GUID references close both lists; FundedAccountAssocGUID is dropped from
            /// the ByFunded table.
            /// </summary>
            public const string FundedProgramGUID = "FundedProgramGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
        }
    }
}
