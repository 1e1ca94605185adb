/*
 * Names the BillingPeriodFV50ByFunded table and its 16 columns, with Fields listing each Field
 * constant once in declaration order. It has the BillingPeriodFB60ByFunded columns minus
 * Vendor_Name, and the BillingPeriodFV50 columns minus GUID, Copied, Invoice_Number,
 * FundedAccountAssocGUID and Vendor_Name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodFV50ByFunded
    {
        public const string TableName = "BillingPeriodFV50ByFunded";
        /// <summary>
        /// Fund-code columns lead, then the GUID references, then currency and amounts, the same
        /// grouping as BillingPeriodFB60ByFunded.
        /// </summary>
        public static readonly string[] Fields = new[]
        {           
            Field.BillingRunGUID,
            Field.Account_Number,
            Field.Funds_Center,
            Field.Fund,
            Field.Functional_Area,
            Field.Funded_Program,
            Field.Additional_Fund_Information,

            Field.FundedProgramGUID,
            Field.BillingAccountGUID,
            Field.Exchange_Rate_Type,
            Field.Billing_Currency,
            Field.Pending_Account_Charges,
            Field.Pending_Account_Foreign_Currency_Charges,
            Field.Available_Allotment,
            Field.Pending_Funded_Program_Charges,
            Field.Remaining_Balance
        };

        public static class Field
        {
            public const string BillingRunGUID = "BillingRunGUID";
            public const string Account_Number = "Account_Number";
            public const string Funds_Center = "Funds_Center";
            public const string Fund = "Fund";
            public const string Functional_Area = "Functional_Area";
            public const string Funded_Program = "Funded_Program";
            public const string Additional_Fund_Information = "Additional_Fund_Information";

            /// <summary>
            /// Consts are compiled into every caller, so a changed value only takes effect in code
            /// rebuilt against it.
            /// </summary>
            public const string FundedProgramGUID = "FundedProgramGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Pending_Account_Charges = "Pending_Account_Charges";
            public const string Pending_Account_Foreign_Currency_Charges = "Pending_Account_Foreign_Currency_Charges";
            /// <summary>
            /// Available_Allotment, Pending_Funded_Program_Charges and Remaining_Balance keep the
            /// names used in BillingPeriodFV50.
            /// </summary>
            public const string Available_Allotment = "Available_Allotment";
            public const string Pending_Funded_Program_Charges = "Pending_Funded_Program_Charges";
            public const string Remaining_Balance = "Remaining_Balance";
        }
    }
}
