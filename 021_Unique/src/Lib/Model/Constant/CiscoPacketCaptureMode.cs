/*
 * Holds the table name and three field names (GUID, SwitchGUID, Packet_Capture_Mode), given both
 * as the ordered Fields array and as Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPacketCaptureMode
    {
        public const string TableName = "CiscoPacketCaptureMode";
        public static readonly string[] Fields = new string[] { "GUID", "SwitchGUID", "Packet_Capture_Mode" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SwitchGUID = "SwitchGUID";
            public const string Packet_Capture_Mode = "Packet_Capture_Mode";
        }
    }
}
