/*
 * Gives the BillingPeriodEmail table name and its four column names; Fields lists GUID,
 * BillingPeriodGUID, CustomerCodeGUID and Log_Message, referring to the customer code by GUID
 * rather than by the Customer_Code text used in BillingPeriodCustomerCodeEmailStatus.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodEmail
    {
        public const string TableName = "BillingPeriodEmail";
        public static readonly string[] Fields = new[]
        {
            Field.GUID,
            Field.BillingPeriodGUID,
            Field.CustomerCodeGUID,
            Field.Log_Message
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Log_Message = "Log_Message";
        }
    }
}
