/*
 * Holds string constants naming record groups and the fields within each group for table sync.
 * Each nested class stands for one group. Its GROUPNAME equals the class's own name, and its
 * remaining constants give that group's field names. Six groups share the values "GUID" and
 * "CiscoPhoneGuid", so a field constant must always be qualified by its group class. Because these
 * are const strings, their values are copied into any assembly that uses them, so changing a value
 * means rebuilding those assemblies too.
 */
namespace Unique.SwitchAPI.Cisco.TableSync
{
    /// <summary>
    /// Holds only static classes and const strings, so there is no state, and every value can be
    /// used in attributes and in switch case labels.
    /// </summary>
    public static class CiscoGroupConstants
    {
        /// <summary>
        /// Field values follow two spellings: PascalCase ending in Guid, as in
        /// CertificationOperationGuid, and underscore-separated words, as in Authentication_String.
        /// Match the exact value rather than rebuilding it from the constant's name.
        /// </summary>
        public static class CertificationAuthorityProxyFunctionInformation
        {
            /// <summary>
            /// GROUPNAME equals the nested class's own name, a rule every group in this file keeps.
            /// </summary>
            public const string GROUPNAME = "CertificationAuthorityProxyFunctionInformation";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string CERTIFICATIONOPERATIONGUID = "CertificationOperationGuid";
            public const string AUTHENTICATIONMODEGUID = "AuthenticationModeGuid";
            public const string AUTHENTICATION_STRING = "Authentication_String";
            public const string KEY_ORDER = "Key_Order";
            public const string KEYSIZEGUID = "KeySizeGuid";
            public const string OPERATION_COMPLETES_BY = "Operation_Completes_By";
            public const string CERTIFICATE_OPERATION_STATUS = "Certificate_Operation_Status";
            public const string NOTE = "Note";
        }

        /// <summary>
        /// The largest group. It keeps both Owner and OwnerUserIdGuid as separate fields, so
        /// setting one does not imply the other.
        /// </summary>
        public static class DeviceInformation
        {
            public const string GROUPNAME = "DeviceInformation";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string DEVICE_IS_ENABLED = "Device_Is_Enabled";
            public const string DEVICE_IS_TRUSTED = "Device_Is_Trusted";
            public const string DEVICE_NAME = "Device_Name";
            public const string DESCRIPTION = "Description";
            public const string DEVICEPOOLGUID = "DevicePoolGuid";
            public const string COMMONDEVICECONFIGURATIONGUID = "CommonDeviceConfigurationGuid";
            public const string SOFTKEYTEMPLATEGUID = "SoftkeyTemplateGuid";
            public const string COMMONPHONEPROFILEGUID = "CommonPhoneProfileGuid";
            public const string CALLINGSEARCHSPACEGUID = "CallingSearchSpaceGuid";
            public const string MEDIARESOURCEGROUPLISTGUID = "MediaResourceGroupListGuid";
            /// <summary>
            /// The identifier drops GUID, but the value still ends in Guid. Use this exact constant
            /// rather than one built from the naming pattern.
            /// </summary>
            public const string MUSICONHOLDAUDIOSOURCE = "MusicOnHoldAudioSourceGuid";
            public const string LOCATIONGUID = "LocationGuid";
            public const string AARGROUPGUID = "AARGroupGuid";
            public const string USERLOCALEGUID = "UserLocaleGuid";
            public const string NETWORKLOCALEGUID = "NetworkLocaleGuid";
            public const string BUILT_IN_BRIDGE = "Built_In_Bridge";
            public const string PRIVACY = "Privacy";
            public const string DEVICE_MOBILITY_MODE = "Device_Mobility_Mode";
            public const string OWNER = "Owner";
            public const string OWNERUSERIDGUID = "OwnerUserIdGuid";
            public const string PHONE_PERSONALIZATION = "Phone_Personalization";
            public const string SERVICESPROVISIONINGGUID = "ServicesProvisioningGuid";
            public const string PHONE_LOAD_NAME = "Phone_Load_Name";
            public const string SINGLEBUTTONBARGEGUID = "SingleButtonBargeGuid";
            public const string JOIN_ACROSS_LINES = "Join_Across_Lines";
            public const string USE_TRUSTED_RELAY_POINT = "Use_Trusted_Relay_Point";
            public const string BLF_AUDIBLE_ALERT_SETTING_PHONE_IDLE = "BLF_Audible_Alert_Setting_Phone_Idle";
            public const string BLF_AUDIBLE_ALERT_SETTING_PHONE_BUSY = "BLF_Audible_Alert_Setting_Phone_Busy";
            public const string ALWAYS_USE_PRIME_LINE = "Always_Use_Prime_Line";
            public const string ALWAYS_USE_PRIME_LINE_FOR_VOICE_MESSAGE = "Always_Use_Prime_Line_for_Voice_Message";
            public const string GEOLOCATIONGUID = "GeolocationGuid";
            public const string ALLOW_CONTROL_OF_DEVICE_FROM_CTI = "Allow_Control_of_Device_from_CTI";
            public const string LOGGED_INTO_HUNT_GROUP = "Logged_Into_Hunt_Group";
            public const string REMOTE_DEVICE = "Remote_Device";
            public const string PROTECTED_DEVICE = "Protected_Device";
            public const string REQUIRE_OFF_PREMISE_LOCATION = "Require_Off_Premise_Location";
            public const string PHONEBUTTONTEMPLATEGUID = "PhoneButtonTemplateGuid";
            public const string CALLINGPARTYTRANSORMATIONCSSGUID = "CallingPartyTransformationCssGuid";
            public const string USE_DEVICE_POOL_CALLING_PARTY_TRANSFORMATION_CSS = "Use_Device_Pool_Calling_Party_Transformation_CSS";
        }

        /// <summary>
        /// The smallest full group: the shared GUID and CiscoPhoneGuid pair, plus Do_Not_Disturb
        /// and two Guid-suffixed fields.
        /// </summary>
        public static class DoNotDisturb
        {
            public const string GROUPNAME = "DoNotDisturb";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string DO_NOT_DISTURB = "Do_Not_Disturb";
            public const string DNDOPTIONGUID = "DndOptionGuid";
            public const string DNDINCOMINGCALLALERTGUID = "DndIncomingCallAlertGuid";
        }

        /// <summary>
        /// This group, ExtensionInformation, ExternalDataLocationsInformation and
        /// SecureShellInformation declare only GROUPNAME and list no field names here.
        /// </summary>
        public static class ExpansionModuleInformation
        {
            public const string GROUPNAME = "ExpansionModuleInformation";
        }

        public static class ExtensionInformation
        {
            public const string GROUPNAME = "ExtensionInformation";
        }

        public static class ExternalDataLocationsInformation
        {
            public const string GROUPNAME = "ExternalDataLocationsInformation";
        }

        /// <summary>
        /// Gateway and GatewayUnit carry neither GUID nor CiscoPhoneGuid. Each has a single key
        /// field, MgcpGuid and MgcpUnitGuid respectively.
        /// </summary>
        public static class Gateway
        {
            public const string GROUPNAME = "Gateway";
            public const string MGCPGUID = "MgcpGuid";
        }

        public static class GatewayUnit
        {
            public const string GROUPNAME = "GatewayUnit";
            public const string MGCPUNITGUID = "MgcpUnitGuid";
        }

        /// <summary>
        /// Besides its MLPP fields, this group also holds Confidential_Access_Mode and
        /// ConfidentialAccessLevelGuid. Those two fields are looked up here, since there is no
        /// separate group for them.
        /// </summary>
        public static class MLPPInformation
        {
            public const string GROUPNAME = "MLPPInformation";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string MLPPDOMAINGUID = "MlppDomainGuid";
            public const string MLPPINDICATIONGUID = "MlppIndicationGuid";
            public const string MLPPPREEMPTIONGUID = "MlppPreemptionGuid";
            public const string CONFIDENTIAL_ACCESS_MODE = "Confidential_Access_Mode";
            public const string CONFIDENTIALACCESSLEVELGUID = "ConfidentialAccessLevelGuid";
        }

        /// <summary>
        /// PhoneType has only PhoneModel beyond its group name. That value is PascalCase without a
        /// Guid suffix.
        /// </summary>
        public static class PhoneType
        {
            public const string GROUPNAME = "PhoneType";
            public const string PHONEMODEL = "PhoneModel";
        }

        /// <summary>
        /// After the shared GUID and CiscoPhoneGuid pair, every field here uses the underscore
        /// spelling and none ends in Guid.
        /// </summary>
        public static class ProductSpecificConfigurationLayout
        {
            public const string GROUPNAME = "ProductSpecificConfigurationLayout";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string DISABLE_SPEAKERPHONE = "Disable_Speakerphone";
            public const string DISABLE_SPEAKERPHONE_AND_HEADSET = "Disable_Speakerphone_and_Headset";
            public const string PC_PORT = "PC_Port";
            public const string SETTINGS_ACCESS = "Settings_Access";
            public const string GRATUITOUS_ARP = "Gratuitous_Arp";
            public const string PC_VOICE_VLAN_ACCESS = "PC_Voice_Vlan_Access";
            public const string AUTO_LINE_SELECT = "Auto_Line_Select";
            public const string WEB_ACCESS = "Web_Access";
            public const string DAYS_DISPLAY_NOT_ACTIVE = "Days_Display_Not_Active";
            public const string DISPLAY_ON_TIME = "Display_On_Time";
            public const string DISPLAY_ON_DURATION = "Display_On_Duration";
            public const string DISPLAY_IDLE_TIMEOUT = "Display_Idle_Timeout";
            public const string SPAN_TO_PC_PORT = "Span_To_Pc_Port";
            public const string LOGGING_DISPLAY = "Logging_Display";
            public const string LOAD_SERVER = "Load_Server";
            public const string RECORDING_TONE = "Recording_Tone";
            public const string RECORDING_TONE_LOCAL_VOLUME = "Recording_Tone_Local_Volume";
            public const string RECORDING_TONE_REMOTE_VOLUME = "Recording_Tone_Remote_Volume";
            public const string RECORDING_TONE_DURATION = "Recording_Tone_Duration";
            public const string DISPLAY_ON_WHEN_INCOMING_CALL = "Display_On_When_Incoming_Call";
            public const string RTCP = "RTCP";
            public const string MORE_SOFTKEY_TIMER = "More_Softkey_Timer";
            public const string AUTO_CALL_SELECT = "Auto_Call_Select";
            public const string LOG_SERVER = "Log_Server";
            public const string ADVERTISE_G722_CODEC = "Advertise_G722_Codec";
            public const string WIDEBAND_HEADSET_UI_CONTROL = "Wideband_Headset_UI_Control";
            public const string WIDEBAND_HANDSET_UI_CONTROL = "Wideband_Handset_UI_Control";
            public const string WIDEBAND_HEADSET = "Wideband_Headset";
            public const string WIDEBAND_HANDSET = "Wideband_Handset";
            public const string PEER_FIRMWARE_SHARING = "Peer_Firmware_Sharing";
            public const string CISCO_DISCOVERY_PROTOCOL_SWITCH_PORT = "Cisco_Discovery_Protocol_Switch_Port";
            public const string CISCO_DISCOVERY_PROTOCOL_PC_PORT = "Cisco_Discovery_Protocol_PC_Port";
            public const string LINK_LAYER_DISCOVERY_PROTOCOL_SWITCH_PORT = "Link_Layer_Discovery_Protocol_Switch_Port";
            public const string LINK_LAYER_DISCOVERY_PROTOCOL_PC_PORT = "Link_Layer_Discovery_Protocol_PC_Port";
            public const string LLDP_ASSET_ID = "LLDP_Asset_ID";
            public const string LLDP_POWER_PRIORITY = "LLDP_Power_Priority";
            public const string IPV6_LOAD_SERVER = "IPv6_Load_Server";
            public const string IPV6_LOG_SERVER = "IPv6_Log_Server";
            public const string AUTHENTICATION_802DOT1X = "Authentication_802dot1x";
            public const string DETECT_UNIFIED_CM_CONNECTION_FAILURE = "Detect_Unified_CM_Connection_Failure";
            public const string MINIMUM_RING_VOLUME = "Minimum_Ring_Volume";
            public const string HEADSET_SIDETONE_LEVEL = "Headset_Sidetone_Level";
            public const string HTTPS_SERVER = "HTTPS_Server";
            public const string SWITCH_PORT_REMOTE_CONFIGURATION = "Switch_Port_Remote_Configuration";
            public const string SSH_ACCESS = "SSH_Access";
            public const string LOGIN_ACCESS = "Login_Access";
            /// <summary>
            /// The value keeps mixed case, "SRTCP_80bit", so it is the value, not the upper-case
            /// identifier, that has to match.
            /// </summary>
            public const string SRTCP_80BIT = "SRTCP_80bit";
            public const string CUSTOMER_SUPPORT_USE = "Customer_Support_Use";
        }

        public static class ProtocolSpecificInformation
        {
            public const string GROUPNAME = "ProtocolSpecificInformation";
            public const string GUID = "GUID";
            public const string CISCOPHONEGUID = "CiscoPhoneGuid";
            public const string PACKETCAPTUREMODEGUID = "PacketCaptureModeGuid";
            /// <summary>
            /// The identifier has no underscores, but its value "Packet_Capture_Duration" does,
            /// unlike PacketCaptureModeGuid just above.
            /// </summary>
            public const string PACKETCAPTUREDURATION = "Packet_Capture_Duration";
            public const string BLF_PRESENCE_GROUP = "BLF_Presence_Group";
            public const string SIP_DIAL_RULES = "Sip_Dial_Rules";
            public const string MTP_PREFERRED_ORIGINATING_CODEC = "Mtp_Preferred_Originating_Codec";
            public const string DEVICESECURITYPROFILEGUID = "DeviceSecurityProfileGuid";
            public const string REROUTINGCALLINGSEARCHSPACEGUID = "ReroutingCallingSearchSpaceGuid";
            public const string SUBSCRIBECALLINGSEARCHSPACEGUID = "SubscribeCallingSearchSpaceGuid";
            /// <summary>
            /// Sip_Profile and Sip_Dial_Rules use the underscore spelling, unlike the Guid-suffixed
            /// security profile and calling search space fields in this group.
            /// </summary>
            public const string SIP_PROFILE = "Sip_Profile";
            public const string DIGEST_USER = "Digest_User";
            public const string MEDIA_TERMINATION_POINT_REQUIRED = "Media_Termination_Point_Required";
            public const string UNATTENDED_PORT = "Unattended_Port";
            public const string REQUIRE_DTMF_RECEPTION = "Require_Dtmf_Reception";
            public const string RFC2833_DISABLED = "Rfc2833_Disabled";
        }

        /// <summary>
        /// Like PhoneType, this group has one field, PartitionName, and no GUID or CiscoPhoneGuid.
        /// </summary>
        public static class RoutePartition
        {
            public const string GROUPNAME = "RoutePartition";
            public const string PARTITION_NAME = "PartitionName";
        }

        /// <summary>
        /// Declares only GROUPNAME, like the other three name-only groups.
        /// </summary>
        public static class SecureShellInformation
        {
            public const string GROUPNAME = "SecureShellInformation";
        }
    }
}
