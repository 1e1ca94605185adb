/*
 * Holds the table name and three field names (GUID, Phone_Template_Name, SwitchGuid), given both
 * as the ordered Fields array and as Field constants. The switch column uses Guid casing.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPhoneTemplate
    {
        public const string TableName = "CiscoPhoneTemplate";
        public static readonly string[] Fields = new string[] { "GUID", "Phone_Template_Name", "SwitchGuid" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Phone_Template_Name = "Phone_Template_Name";
            public const string SwitchGuid = "SwitchGuid";
        }
    }
}
