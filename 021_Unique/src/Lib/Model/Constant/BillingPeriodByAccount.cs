/*
 * Holds the BillingPeriodByAccount table name and its five column names; Fields lists all five in
 * declaration order for callers that need the full column set.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodByAccount
    {
        public const string TableName = "BillingPeriodByAccount";
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.Fiscal_Year,
            Field.Bill_To_Date,
            Field.Billing_Period
        };

        public static class Field
        {
            /// <summary>
            /// Fiscal_Year, Bill_To_Date and Billing_Period are plain columns, not GUID references
            /// like BillingAccountGUID.
            /// </summary>
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Fiscal_Year = "Fiscal_Year";
            public const string Bill_To_Date = "Bill_To_Date";
            public const string Billing_Period = "Billing_Period";
        }
    }
}
