/*
 * Holds the BillingPeriodCustomerCodeEmailStatus table name and its three columns; it has no
 * column named GUID, so Fields has only BillingPeriodGUID, Customer_Code and Log_Message.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingPeriodCustomerCodeEmailStatus
    {
        public const string TableName = "BillingPeriodCustomerCodeEmailStatus";
        public static readonly string[] Fields = new[]
        {
            Field.BillingPeriodGUID,
            Field.Customer_Code,
            Field.Log_Message
        };

        public static class Field
        {
            public const string BillingPeriodGUID = "BillingPeriodGUID";
            public const string Customer_Code = "Customer_Code";
            public const string Log_Message = "Log_Message";            
        }
    }
}
