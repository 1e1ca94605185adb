/*
 * Holds the table name and three field names (GUID, SwitchGUID, User_Locale), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoUserLocale
    {
        public const string TableName = "CiscoUserLocale";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "User_Locale" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string User_Locale = "User_Locale";
        }
    }
}
