/*
 * Holds the table name and three field names (GUID, SwitchGUID, Single_Button_Barge), given both
 * as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoSingleButtonBarge
    {
        public const string TableName = "CiscoSingleButtonBarge";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Single_Button_Barge" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Single_Button_Barge = "Single_Button_Barge";
        }
    }
}
