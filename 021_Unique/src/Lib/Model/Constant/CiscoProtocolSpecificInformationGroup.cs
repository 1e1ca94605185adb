/*
 * Holds the table name and 16 field names for per-phone protocol specific settings, as the ordered
 * Fields array and as matching Field constants. Six columns are Guids, counting CiscoPhoneGuid and
 * CiscoUserGuid, and the rest are plain setting values.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoProtocolSpecificInformationGroup
    {
        public const string TableName = "CiscoProtocolSpecificInformationGroup";
        /// <summary>
        /// Holds sixteen entries in the same order as the Field constants. The four flag-like
        /// columns from Media_Termination_Point_Required to Require_Dtmf_Reception are the last
        /// four entries.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CiscoPhoneGuid", "PacketCaptureModeGuid", "Packet_Capture_Duration", "PresenceGroupGuid", "Sip_Dial_Rules", "Mtp_Preferred_Originating_Codec", "DeviceSecurityProfileGuid", "ReroutingCallingSearchSpaceGuid", "SubscribeCallingSearchSpaceGuid", "Sip_Profile", "CiscoUserGuid", "Media_Termination_Point_Required", "Unattended_Port", "RFC2833_Disabled", "Require_Dtmf_Reception" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string CiscoPhoneGuid = "CiscoPhoneGuid";
            /// <summary>
            /// Packet capture is split across two columns: PacketCaptureModeGuid for the mode and
            /// Packet_Capture_Duration as a value. The mode text itself is kept in
            /// CiscoPacketCaptureMode.
            /// </summary>
            public const string PacketCaptureModeGuid = "PacketCaptureModeGuid";
            public const string Packet_Capture_Duration = "Packet_Capture_Duration";
            public const string PresenceGroupGuid = "PresenceGroupGuid";
            public const string Sip_Dial_Rules = "Sip_Dial_Rules";
            public const string Mtp_Preferred_Originating_Codec = "Mtp_Preferred_Originating_Codec";
            public const string DeviceSecurityProfileGuid = "DeviceSecurityProfileGuid";
            /// <summary>
            /// Two separate calling search space Guids, one for rerouting and one for subscribe,
            /// sit next to each other.
            /// </summary>
            public const string ReroutingCallingSearchSpaceGuid = "ReroutingCallingSearchSpaceGuid";
            public const string SubscribeCallingSearchSpaceGuid = "SubscribeCallingSearchSpaceGuid";
            /// <summary>
            /// Sip_Profile is stored as a plain value, while the security profile just above it is
            /// a Guid column.
            /// </summary>
            public const string Sip_Profile = "Sip_Profile";
            public const string CiscoUserGuid = "CiscoUserGuid";
            public const string Media_Termination_Point_Required = "Media_Termination_Point_Required";
            public const string Unattended_Port = "Unattended_Port";
            public const string RFC2833_Disabled = "RFC2833_Disabled";
            public const string Require_Dtmf_Reception = "Require_Dtmf_Reception";
        }
    }
}
