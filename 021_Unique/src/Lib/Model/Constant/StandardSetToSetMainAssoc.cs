/*
 * Gives the StandardSetToSetMainAssoc table name and its three column names, GUID, StandardSetGUID
 * and SetMainGUID, as an ordered array and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class StandardSetToSetMainAssoc
	{
        public const string TableName = "StandardSetToSetMainAssoc";
 
        public static readonly string[] Fields =
        {
            "GUID",
            "StandardSetGUID",
            "SetMainGUID",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string StandardSetGUID = "StandardSetGUID";
            public const string SetMainGUID = "SetMainGUID";
        }
    }
}
