/*
 * Gives the SubscriberJobDescription table name and three column names as an ordered array and as
 * named constants. Its JobDescription has no underscore, unlike SubscriberMain's Job_Description.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberJobDescription
    {
        public const string TableName = "SubscriberJobDescription";
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "SubscriberGUID",
            "JobDescription",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string JobDescription = "JobDescription";

        }
    }
}
