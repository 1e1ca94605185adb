/*
 * Holds the table name and three field names (GUID, SwitchGUID, MLPP_Domain), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMlppDomain
    {
        public const string TableName = "Cisco_MLPP_Domain";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "MLPP_Domain" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string MLPP_Domain = "MLPP_Domain";
        }
    }
}
