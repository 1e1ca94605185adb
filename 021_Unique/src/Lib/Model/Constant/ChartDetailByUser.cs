/*
 * Holds the ChartDetailByUser table name and its four field names, as an ordered array and as
 * named constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ChartDetailByUser
    {
        public const string TableName = "ChartDetailByUser";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "MetadataKey",
            "UserGuid",
            "SubKey"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string MetadataKey = "MetadataKey";
            /// <summary>
            /// This is spelled UserGuid, while ChartGridByUser uses UserGUID; case-sensitive
            /// comparisons treat them as different.
            /// </summary>
            public const string UserGuid = "UserGuid";
            public const string SubKey = "SubKey";
        }
    }
}
