/*
 * Gives code one place to get the BillingPaymentAssoc table name and its seven column names as
 * string constants, so queries need not spell them by hand; Fields lists all seven Field names in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPaymentAssoc
    {
        public const string TableName = "BillingPaymenetAssoc";
        /// <summary>
        /// The array is built once and shared by every caller; readonly fixes only the reference,
        /// so a write to any element would be seen everywhere Fields is read.
        /// </summary>
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.TransactionID,
            Field.BillingAccountGUID,
            Field.BillingAccountFundingGUID,
            Field.BillingHistoryGUID,
            Field.Date,
            Field.Transaction_Successful
        };

        public static class Field
        {           
            public const string GUID = "GUID";
            public const string TransactionID = "TransactionID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string BillingAccountFundingGUID = "BillingAccountFundingGUID";
            public const string BillingHistoryGUID = "BillingHistoryGUID";
            public const string Date = "Date";
            public const string Transaction_Successful = "Transaction_Successful";
        }
    }
}
