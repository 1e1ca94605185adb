/*
 * Supplies the CrossJack name and five field-name constants, listed in declaration order by
 * Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CrossJack
    {
        public const string TableName = "CrossJack";

        /// <summary>
        /// This list has no GUID entry, so CrossConnectGUID is its first element.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.CrossConnectGUID
            ,Field.BuildingGUID
            ,Field.Floor
            ,Field.Room
            ,Field.Jack
        };
        public static class Field
        {
            public const string CrossConnectGUID = "CrossConnectGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string Floor = "Floor";
            public const string Room = "Room";
            public const string Jack = "Jack";
        }
        
    }
}
