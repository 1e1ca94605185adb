/*
 * Holds the table name and three field names (GUID, SwitchGUID, Presence_Group), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPresenceGroup
    {
        public const string TableName = "CiscoPresenceGroup";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Presence_Group" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Presence_Group = "Presence_Group";
        }
    }
}
