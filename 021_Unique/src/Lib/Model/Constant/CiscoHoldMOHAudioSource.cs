/*
 * Holds the table name and three field names (GUID, SwitchGUID, Hold_MOH_Audio_Source), given both
 * as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoHoldMOHAudioSource
    {
        public const string TableName = "CiscoHoldMOHAudioSource";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Hold_MOH_Audio_Source" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Hold_MOH_Audio_Source = "Hold_MOH_Audio_Source";
        }
    }
}
