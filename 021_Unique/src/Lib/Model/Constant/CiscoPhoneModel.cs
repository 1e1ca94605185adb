/*
 * Holds the table name and three field names (GUID, Phone_Model_Name, SwitchGuid), given both as
 * the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPhoneModel
    {
        public const string TableName = "CiscoPhoneModel";
        public static readonly string[] Fields = new string[] { "GUID", "Phone_Model_Name", "SwitchGuid" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Phone_Model_Name = "Phone_Model_Name";
            public const string SwitchGuid = "SwitchGuid";
        }
    }
}
