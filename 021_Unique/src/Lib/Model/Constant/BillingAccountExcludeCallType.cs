/*
 * Holds the table name BillingAccountExcludeCallTypes, which is plural unlike the class name, and
 * its four columns, GUID, BillingAccountGUID, CallTypeGUID and Exclude_From_Bill, which Fields
 * lists in that order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountExcludeCallType
    {
        public const string TableName = "BillingAccountExcludeCallTypes";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string CallTypeGUID = "CallTypeGUID";
            public const string Exclude_From_Bill = "Exclude_From_Bill";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.CallTypeGUID,
            Field.Exclude_From_Bill,
        };
    }
}
