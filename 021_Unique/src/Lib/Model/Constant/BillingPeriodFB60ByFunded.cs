/*
 * Names the BillingPeriodFB60ByFunded table and its 17 columns, with Fields listing each Field
 * constant once in declaration order. It holds the BillingPeriodFB60 columns except GUID, Copied,
 * Invoice_Number and FundedAccountAssocGUID, so it has no column named GUID; BillingRunGUID leads
 * both lists instead.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodFB60ByFunded
    {
        public const string TableName = "BillingPeriodFB60ByFunded";
        /// <summary>
        /// Unlike BillingPeriodFB60, the currency and amount columns here follow the GUID
        /// references, so code that reads by position in one table will not fit the other.
        /// </summary>
        public static readonly string[] Fields = new[]
        {           
            Field.BillingRunGUID,
            Field.Vendor_Name,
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
            public const string Vendor_Name = "Vendor_Name";
            public const string Account_Number = "Account_Number";
            public const string Funds_Center = "Funds_Center";
            public const string Fund = "Fund";
            public const string Functional_Area = "Functional_Area";
            public const string Funded_Program = "Funded_Program";
            public const string Additional_Fund_Information = "Additional_Fund_Information";

            /// <summary>
            /// FundedProgramGUID and BillingAccountGUID sit between the fund codes and the currency
            /// and amount columns, rather than at the end as in BillingPeriodFB60.
            /// </summary>
            public const string FundedProgramGUID = "FundedProgramGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Pending_Account_Charges = "Pending_Account_Charges";
            public const string Pending_Account_Foreign_Currency_Charges = "Pending_Account_Foreign_Currency_Charges";
            public const string Available_Allotment = "Available_Allotment";
            public const string Pending_Funded_Program_Charges = "Pending_Funded_Program_Charges";
            public const string Remaining_Balance = "Remaining_Balance";
        }
    }
}
