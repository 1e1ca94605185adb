/*
 * Holds the vw_UK_Terminal_BuildingGUID_Terminal_ID name and its two columns, BuildingGUID and
 * Terminal_ID, as an array and as Field constants in the same order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_Terminal_BuildingGUID_Terminal_ID
    {
        public const string TableName = "vw_UK_Terminal_BuildingGUID_Terminal_ID";

        public static readonly string[] Fields = new string[] { "BuildingGUID", "Terminal_ID"
        };

        public static class Field
        {
            public const string BuildingGUID = "BuildingGUID";
            public const string Terminal_ID = "Terminal_ID";
        }
    }
}
