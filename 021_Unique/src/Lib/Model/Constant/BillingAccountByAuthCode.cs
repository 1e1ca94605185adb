/*
 * Names the BillingAccountByAuthCode table and its four columns, GUID, Account_Number,
 * AuthCodeGUID and Authorization_Code, which Fields lists in that order with each value equal to
 * its identifier.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BillingAccountByAuthCode
    {
        public const string TableName = "BillingAccountByAuthCode";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Account_Number = "Account_Number";
            public const string AuthCodeGUID = "AuthCodeGUID";
            public const string Authorization_Code = "Authorization_Code";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Account_Number,
            Field.AuthCodeGUID,
            Field.Authorization_Code,
        };
    }
}
