/*
 * Gives the column names GUID, SubscriberGUID, DynamicViewsGUID and JsonColumnDefs, as an ordered
 * array and as named constants, for the table named by TableName.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberColumnDef
    {
        /// <summary>
        /// The table name ends in s, unlike the class name.
        /// </summary>
        public const string TableName = "SubscriberColumnDefs";
        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "SubscriberGUID",
            "DynamicViewsGUID",
            "JsonColumnDefs",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string DynamicViewsGUID = "DynamicViewsGUID";
            public const string JsonColumnDefs = "JsonColumnDefs";
        }
    }
}
