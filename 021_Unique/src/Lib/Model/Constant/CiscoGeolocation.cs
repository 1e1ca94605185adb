/*
 * Holds the table name and three field names (GUID, SwitchGUID, GeoLocation), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoGeolocation
    {
        public const string TableName = "CiscoGeolocation";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "GeoLocation" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string GeoLocation = "GeoLocation";
        }
    }
}
