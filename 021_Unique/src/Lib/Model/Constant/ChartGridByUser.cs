/*
 * Holds the ChartGridByUser table name and its three field names, as an ordered array and as named
 * constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ChartGridByUser
    {
        public const string TableName = "ChartGridByUser";

        public static readonly string[] Fields = new string[]
        {
            "GUID",
            "UserGUID",
            "ChartGrid"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// The spelling here is UserGUID in capitals, unlike UserGuid in ChartDetailByUser.
            /// </summary>
            public const string UserGUID = "UserGUID";
            public const string ChartGrid = "ChartGrid";
        }
    }
}
