/*
 * Gives the SubscriberMainCustomerCodeAssoc table name and its three column names, GUID,
 * SubscriberMainGUID and CustomerCodeGUID, as an ordered Fields array and as matching Field
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberMainCustomerCodeAssoc
    {
        public const string TableName = "SubscriberMainCustomerCodeAssoc";
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "SubscriberMainGUID",
            "CustomerCodeGUID",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SubscriberMainGUID = "SubscriberMainGUID";
            public const string CustomerCodeGUID = "CustomerCodeGUID";
        }
    }
}
