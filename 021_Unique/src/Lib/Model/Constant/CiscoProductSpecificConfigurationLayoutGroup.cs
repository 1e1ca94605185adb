/*
 * Holds the table name and 50 field names for per-phone product specific configuration settings,
 * as the ordered Fields array and as matching Field constants. GUID is first and CiscoPhoneGuid is
 * second; the other 48 are setting columns. The Field constants are const strings, so C# copies
 * their values into code that uses them; renaming a column means rebuilding that code as well as
 * editing both lists here. Fields is a static readonly array built once when the class is first
 * used.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoProductSpecificConfigurationLayoutGroup
    {
        public const string TableName = "CiscoProductSpecificConfigurationLayoutGroup";
        /// <summary>
        /// Holds fifty entries, the same names in the same order as the Field constants: index 0 is
        /// GUID, index 1 is CiscoPhoneGuid and index 49 is Customer_Support_Use. When adding a
        /// setting, add it here and in Field at matching positions, because nothing checks that the
        /// two lists agree.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "CiscoPhoneGuid", "Disable_Speakerphone", "Disable_Speakerphone_and_Headset", "PC_Port", "Settings_Access", "Gratuitous_Arp", "PC_Voice_Vlan_Access", "Auto_Line_Select", "Web_Access", "Days_Display_Not_Active", "Display_On_Time", "Display_On_Duration", "Display_Idle_Timeout", "Span_To_Pc_Port", "Logging_Display", "Load_Server", "Recording_Tone", "Recording_Tone_Local_Volume", "Recording_Tone_Remote_Volume", "Recording_Tone_Duration", "Display_On_When_Incoming_Call", "RTCP", "More_Softkey_Timer", "Auto_Call_Select", "Log_Server", "Advertise_G722_Codec", "Wideband_Headset_UI_Control", "Wideband_Handset_UI_Control", "Wideband_Headset", "Wideband_Handset", "Peer_Firmware_Sharing", "Cisco_Discovery_Protocol_Switch_Port", "Cisco_Discovery_Protocol_PC_Port", "Link_Layer_Discovery_Protocol_Switch_Port", "Link_Layer_Discovery_Protocol_PC_Port", "LLDP_Asset_ID", "LLDP_Power_Priority", "IPv6_Load_Server", "IPv6_Log_Server", "Authentication_802dot1x", "Detect_Unified_CM_Connection_Failure", "Minimum_Ring_Volume", "Headset_Sidetone_Level", "HTTPS_Server", "Switch_Port_Remote_Configuration", "SSH_Access", "Login_Access", "SRTCP_80bit", "Customer_Support_Use" };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// The only Guid column besides GUID; all the other columns are settings.
            /// </summary>
            public const string CiscoPhoneGuid = "CiscoPhoneGuid";
            /// <summary>
            /// Disable_Speakerphone and Disable_Speakerphone_and_Headset are two separate columns.
            /// Setting one does not change the other.
            /// </summary>
            public const string Disable_Speakerphone = "Disable_Speakerphone";
            public const string Disable_Speakerphone_and_Headset = "Disable_Speakerphone_and_Headset";
            public const string PC_Port = "PC_Port";
            public const string Settings_Access = "Settings_Access";
            public const string Gratuitous_Arp = "Gratuitous_Arp";
            public const string PC_Voice_Vlan_Access = "PC_Voice_Vlan_Access";
            public const string Auto_Line_Select = "Auto_Line_Select";
            public const string Web_Access = "Web_Access";
            /// <summary>
            /// Days_Display_Not_Active, Display_On_Time, Display_On_Duration and
            /// Display_Idle_Timeout sit next to each other in both lists.
            /// Display_On_When_Incoming_Call is kept apart, further down.
            /// </summary>
            public const string Days_Display_Not_Active = "Days_Display_Not_Active";
            public const string Display_On_Time = "Display_On_Time";
            public const string Display_On_Duration = "Display_On_Duration";
            public const string Display_Idle_Timeout = "Display_Idle_Timeout";
            public const string Span_To_Pc_Port = "Span_To_Pc_Port";
            public const string Logging_Display = "Logging_Display";
            /// <summary>
            /// Load_Server and Log_Server each have an IPv6_ counterpart, IPv6_Load_Server and
            /// IPv6_Log_Server, stored as separate columns near the end of the list.
            /// </summary>
            public const string Load_Server = "Load_Server";
            /// <summary>
            /// Recording_Tone is followed by its Local_Volume, Remote_Volume and Duration columns.
            /// All four share the Recording_Tone prefix, so a search on that prefix finds the whole
            /// group.
            /// </summary>
            public const string Recording_Tone = "Recording_Tone";
            public const string Recording_Tone_Local_Volume = "Recording_Tone_Local_Volume";
            public const string Recording_Tone_Remote_Volume = "Recording_Tone_Remote_Volume";
            public const string Recording_Tone_Duration = "Recording_Tone_Duration";
            public const string Display_On_When_Incoming_Call = "Display_On_When_Incoming_Call";
            public const string RTCP = "RTCP";
            public const string More_Softkey_Timer = "More_Softkey_Timer";
            public const string Auto_Call_Select = "Auto_Call_Select";
            public const string Log_Server = "Log_Server";
            public const string Advertise_G722_Codec = "Advertise_G722_Codec";
            /// <summary>
            /// Four wideband columns, two ending in UI_Control and two without it, each split into
            /// Headset and Handset.
            /// </summary>
            public const string Wideband_Headset_UI_Control = "Wideband_Headset_UI_Control";
            public const string Wideband_Handset_UI_Control = "Wideband_Handset_UI_Control";
            public const string Wideband_Headset = "Wideband_Headset";
            public const string Wideband_Handset = "Wideband_Handset";
            public const string Peer_Firmware_Sharing = "Peer_Firmware_Sharing";
            /// <summary>
            /// The discovery protocol settings come as Switch_Port and PC_Port pairs, for
            /// Cisco_Discovery_Protocol and for Link_Layer_Discovery_Protocol. They are followed by
            /// the LLDP_Asset_ID and LLDP_Power_Priority columns.
            /// </summary>
            public const string Cisco_Discovery_Protocol_Switch_Port = "Cisco_Discovery_Protocol_Switch_Port";
            public const string Cisco_Discovery_Protocol_PC_Port = "Cisco_Discovery_Protocol_PC_Port";
            public const string Link_Layer_Discovery_Protocol_Switch_Port = "Link_Layer_Discovery_Protocol_Switch_Port";
            public const string Link_Layer_Discovery_Protocol_PC_Port = "Link_Layer_Discovery_Protocol_PC_Port";
            public const string LLDP_Asset_ID = "LLDP_Asset_ID";
            public const string LLDP_Power_Priority = "LLDP_Power_Priority";
            public const string IPv6_Load_Server = "IPv6_Load_Server";
            public const string IPv6_Log_Server = "IPv6_Log_Server";
            /// <summary>
            /// The name spells out "dot" instead of using a period, because a C# identifier cannot
            /// contain one; the string matches the identifier exactly.
            /// </summary>
            public const string Authentication_802dot1x = "Authentication_802dot1x";
            public const string Detect_Unified_CM_Connection_Failure = "Detect_Unified_CM_Connection_Failure";
            public const string Minimum_Ring_Volume = "Minimum_Ring_Volume";
            public const string Headset_Sidetone_Level = "Headset_Sidetone_Level";
            public const string HTTPS_Server = "HTTPS_Server";
            public const string Switch_Port_Remote_Configuration = "Switch_Port_Remote_Configuration";
            public const string SSH_Access = "SSH_Access";
            public const string Login_Access = "Login_Access";
            /// <summary>
            /// The name starts with letters and includes the digits in the middle, since a C#
            /// identifier cannot begin with a digit.
            /// </summary>
            public const string SRTCP_80bit = "SRTCP_80bit";
            public const string Customer_Support_Use = "Customer_Support_Use";
        }
    }
}
