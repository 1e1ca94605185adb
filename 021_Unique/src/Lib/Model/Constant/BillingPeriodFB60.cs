/*
 * Names the BillingPeriodFB60 table and its 21 columns as string constants, with Fields listing
 * every Field constant once in declaration order. The column set matches BillingPeriodFV50 name
 * for name and in order, so only TableName tells the two apart. BillingPeriodFB60ByFunded has the
 * same columns less GUID, Copied, Invoice_Number and FundedAccountAssocGUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodFB60
    {
        public const string TableName = "BillingPeriodFB60";
        /// <summary>
        /// The array is created once when the type is first used and is shared; writing into it
        /// would change the column list every caller sees.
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
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// Copied is neither a GUID nor an amount column, and it is absent from
            /// BillingPeriodFB60ByFunded.
            /// </summary>
            public const string Copied = "Copied";
            public const string Vendor_Name = "Vendor_Name";
            public const string Invoice_Number = "Invoice_Number";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            public const string Billing_Currency = "Billing_Currency";
            public const string Account_Number = "Account_Number";
            /// <summary>
            /// Pending account charges come as a pair, one plain and one Foreign_Currency, read
            /// alongside the Exchange_Rate_Type and Billing_Currency columns above.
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

            public const string FundedProgramGUID = "FundedProgramGUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string FundedAccountAssocGUID = "FundedAccountAssocGUID";
        }
    }
}
