/*
 * Holds the table name and three field names (GUID, SwitchGUID, MLPP_Indication), given both as
 * the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMlppIndication
    {
        public const string TableName = "Cisco_MLPP_Indication";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "MLPP_Indication" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string MLPP_Indication = "MLPP_Indication";
        }
    }
}
