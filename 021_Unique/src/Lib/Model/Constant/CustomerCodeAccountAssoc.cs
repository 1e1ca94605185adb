/*
 * Gathers the CustomerCodeAccountAssoc name and seven field-name constants, with Fields listing
 * all seven in declaration order. BillingAccountGUID sits between Billing_Sequence and the two
 * billing dates.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CustomerCodeAccountAssoc
    {
        public const string TableName = "CustomerCodeAccountAssoc";

        /// <summary>
        /// Billing_Start_Date and Billing_End_Date are the last two entries, at indexes 5 and 6,
        /// and code that reads Fields by position depends on that.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CustomerCodeGUID
            ,Field.Customer_Account_Status
            ,Field.Billing_Sequence
            ,Field.BillingAccountGUID
            ,Field.Billing_Start_Date
            ,Field.Billing_End_Date
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
            public const string Customer_Account_Status = "Customer_Account_Status";
            public const string Billing_Sequence = "Billing_Sequence";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string Billing_Start_Date = "Billing_Start_Date";
            public const string Billing_End_Date = "Billing_End_Date";
        }
        
    }
}
