/*
 * Holds the table name and three field names (GUID, SwitchGUID, Media_Resource_Group_List), given
 * both as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoMediaResourceGroupList
    {
        public const string TableName = "CiscoMediaResourceGroupList";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Media_Resource_Group_List" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Media_Resource_Group_List = "Media_Resource_Group_List";
        }
    }
}
