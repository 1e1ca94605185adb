/*
 * Supplies the BillingPeriod table name and its six column names as constants; Fields gathers them
 * in declaration order, with GUID first.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriod
    {
        public const string TableName = "BillingPeriod";
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.Billing_Start_Date,
            Field.Billing_End_Date,
            Field.FiscalYearGUID,
            Field.Email_Request_Date,
            Field.Email_Sent_Date
        };

        /// <summary>
        /// Each value equals its identifier, so it names the column exactly; as consts, the values
        /// are compiled into callers, which must be rebuilt if one changes.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
            public const string FiscalYearGUID = "FiscalYearGUID";
            public const string Email_Request_Date = "Email_Request_Date";
            public const string Email_Sent_Date = "Email_Sent_Date";
        }
    }
}
