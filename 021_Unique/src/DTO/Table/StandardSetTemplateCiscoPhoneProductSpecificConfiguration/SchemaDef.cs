/*
 * Gives compile-time string constants for the
 * StandardSetTemplateCiscoPhoneProductSpecificConfiguration table name and each of its column
 * names, so code can name them without repeating literals. The class holds no state and no logic.
 */
#region Imports

using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
#endregion

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration
{
    /// <summary>
    /// Each constant name is Fd plus the column name with its underscores removed, keeping the
    /// column's own casing; for example Disable_Speakerphone_and_Headset becomes
    /// FdDisableSpeakerphoneandHeadset, with a lowercase "and". Because these are const, their
    /// values are copied into each calling assembly when it is compiled, so after a column rename
    /// every assembly that reads these constants must be rebuilt, not just this one.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Holds the bare table name with no schema prefix, brackets or quotes; callers that need a
        /// qualified or quoted name must add that themselves.
        /// </summary>
        public const string TableOrViewName = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration";
        /// <summary>
        /// Each value is a plain string; nothing here checks that the column exists, so a mistyped
        /// value only shows up when a query runs.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdStandardSetTemplateCiscoPhoneGUID = "StandardSetTemplateCiscoPhoneGUID";
        public const string FdDisableSpeakerphone = "Disable_Speakerphone";
        /// <summary>
        /// The lowercase "and" comes straight from the column name, so this constant name does not
        /// follow the usual capitalisation.
        /// </summary>
        public const string FdDisableSpeakerphoneandHeadset = "Disable_Speakerphone_and_Headset";
        public const string FdPCPort = "PC_Port";
        public const string FdSettingsAccess = "Settings_Access";
        public const string FdGratuitousArp = "Gratuitous_Arp";
        public const string FdPCVoiceVlanAccess = "PC_Voice_Vlan_Access";
        public const string FdAutoLineSelect = "Auto_Line_Select";
        public const string FdWebAccess = "Web_Access";
        public const string FdDaysDisplayNotActive = "Days_Display_Not_Active";
        public const string FdDisplayOnTime = "Display_On_Time";
        public const string FdDisplayOnDuration = "Display_On_Duration";
        public const string FdDisplayIdleTimeout = "Display_Idle_Timeout";
        public const string FdSpanToPcPort = "Span_To_Pc_Port";
        public const string FdLoggingDisplay = "Logging_Display";
        public const string FdLoadServer = "Load_Server";
        public const string FdRecordingTone = "Recording_Tone";
        public const string FdRecordingToneLocalVolume = "Recording_Tone_Local_Volume";
        public const string FdRecordingToneRemoteVolume = "Recording_Tone_Remote_Volume";
        public const string FdRecordingToneDuration = "Recording_Tone_Duration";
        public const string FdDisplayOnWhenIncomingCall = "Display_On_When_Incoming_Call";
        public const string FdRTCP = "RTCP";
        public const string FdMoreSoftkeyTimer = "More_Softkey_Timer";
        public const string FdAutoCallSelect = "Auto_Call_Select";
        public const string FdLogServer = "Log_Server";
        public const string FdAdvertiseG722Codec = "Advertise_G722_Codec";
        public const string FdWidebandHeadsetUIControl = "Wideband_Headset_UI_Control";
        public const string FdWidebandHandsetUIControl = "Wideband_Handset_UI_Control";
        public const string FdWidebandHeadset = "Wideband_Headset";
        public const string FdWidebandHandset = "Wideband_Handset";
        public const string FdPeerFirmwareSharing = "Peer_Firmware_Sharing";
        public const string FdCiscoDiscoveryProtocolSwitchPort = "Cisco_Discovery_Protocol_Switch_Port";
        public const string FdCiscoDiscoveryProtocolPCPort = "Cisco_Discovery_Protocol_PC_Port";
        public const string FdLinkLayerDiscoveryProtocolSwitchPort = "Link_Layer_Discovery_Protocol_Switch_Port";
        public const string FdLinkLayerDiscoveryProtocolPCPort = "Link_Layer_Discovery_Protocol_PC_Port";
        public const string FdLLDPAssetID = "LLDP_Asset_ID";
        public const string FdLLDPPowerPriority = "LLDP_Power_Priority";
        public const string FdIPv6LoadServer = "IPv6_Load_Server";
        public const string FdIPv6LogServer = "IPv6_Log_Server";
        /// <summary>
        /// Digits stay exactly as they appear in the column, so lookups must use
        /// Authentication_802dot1x and not a reformatted spelling.
        /// </summary>
        public const string FdAuthentication802dot1x = "Authentication_802dot1x";
        public const string FdDetectUnifiedCMConnectionFailure = "Detect_Unified_CM_Connection_Failure";
        public const string FdMinimumRingVolume = "Minimum_Ring_Volume";
        public const string FdHeadsetSidetoneLevel = "Headset_Sidetone_Level";
        public const string FdHTTPSServer = "HTTPS_Server";
        public const string FdSwitchPortRemoteConfiguration = "Switch_Port_Remote_Configuration";
        public const string FdSSHAccess = "SSH_Access";
        public const string FdLoginAccess = "Login_Access";
        /// <summary>
        /// As with the other names, the 80 is kept as written in the column and not spelled out.
        /// </summary>
        public const string FdSRTCP80bit = "SRTCP_80bit";
        public const string FdCustomerSupportUse = "Customer_Support_Use";
    }
}
