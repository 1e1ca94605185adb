/*
 * Holds the table name and three field names (GUID, UserGUID, ShowClassic), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class ClassicMenusByUser
    {
        public const string TableName = "ClassicMenusByUser";
        public static readonly string[] Fields = new string[] { "GUID", "UserGUID", "ShowClassic" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string UserGUID = "UserGUID";
            public const string ShowClassic = "ShowClassic";
        }
    }
}
