/*
 * Holds the table name and three field names (GUID, SwitchGUID, Network_Locale), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoNetworkLocale
    {
        public const string TableName = "CiscoNetworkLocale";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Network_Locale" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Network_Locale = "Network_Locale";
        }
    }
}
