/*
 * Holds the table name and three field names (GUID, SwitchGUID, Location), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoLocation
    {
        public const string TableName = "CiscoLocation";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Location" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Location = "Location";
        }
    }
}
