/*
 * Holds the table name and three field names (GUID, SwitchGUID, Softkey_Template), given both as
 * the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoSoftKeyTemplate
    {
        public const string TableName = "CiscoSoftKeyTemplate";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Softkey_Template" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Softkey_Template = "Softkey_Template";
        }
    }
}
