/*
 * Holds the CallRecordUpdateDirectoryLineListing table name and its four field names, as an array
 * and as constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallRecordUpdateDirectoryLineListing
    {
        public const string TableName = "CallRecordUpdateDirectoryLineListing";

        public static readonly string[] Fields = new string[]
        {
            "Number",
            "OrganizationGUID",
            "SiteGUID",
            "SubscriberGUID"
        };

        public static class Field
        {
            public const string Number = "Number";
            /// <summary>
            /// The name here is OrganizationGUID, whereas the call-record sets use OrgGUID, so the
            /// two strings are not interchangeable.
            /// </summary>
            public const string OrganizationGUID = "OrganizationGUID";
            public const string SiteGUID = "SiteGUID";
            public const string SubscriberGUID = "SubscriberGUID";
        }
    }
}
