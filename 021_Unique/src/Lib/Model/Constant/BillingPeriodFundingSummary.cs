/*
 * Names the BillingPeriodFundingSummary table and its seven columns; Fields lists them in
 * declaration order and includes no column named GUID.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodFundingSummary
    {
        public const string TableName = "BillingPeriodFundingSummary";
        public static readonly string[] Fields = new[]
        {
            Field.BillingPeriodGUID,
            Field.Funded_Program,
            Field.CustomerCodeGUID,
            Field.Customer_Code,
            Field.Allotment,
            Field.Available_Allotment,
            Field.Charged_Amount
        };

        public static class Field
        {
            /// <summary>
            /// Customer codes appear twice, as CustomerCodeGUID and as Customer_Code text;
            /// Allotment, Available_Allotment and Charged_Amount are the amount columns.
            /// </summary>
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            public const string Funded_Program = "Funded_Program";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Customer_Code = "Customer_Code";
            public const string Allotment = "Allotment";
            public const string Available_Allotment = "Available_Allotment";
            public const string Charged_Amount = "Charged_Amount";
        }
    }
}
