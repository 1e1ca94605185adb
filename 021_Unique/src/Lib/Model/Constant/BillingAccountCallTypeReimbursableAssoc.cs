/*
 * Holds the columns of the table named BillingAccountCallTypeAssoc, whose text lacks the word
 * Reimbursable found in the class name, so any use of TableName yields that shorter text. Fields
 * lists its four columns in order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountCallTypeReimbursableAssoc
    {
        public const string TableName = "BillingAccountCallTypeAssoc";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string BillingAccountGUID = "BillingAccountGUID";
            public const string CallTypeGUID = "CallTypeGUID";
            public const string TypeOfServiceGUID = "TypeOfServiceGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.BillingAccountGUID,
            Field.CallTypeGUID,
            Field.TypeOfServiceGUID,
        };
    }
}
