/*
 * Holds the table name and three field names (GUID, SwitchGUID, Key_Size), given both as the
 * ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoKeySize
    {
        public const string TableName = "CiscoKeySize";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Key_Size" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Key_Size = "Key_Size";
        }
    }
}
