/*
 * Maps one CiscoProductSpecificConfigurationLayoutGroup row, which carries a non-nullable
 * CiscoPhoneGuid and a long list of optional settings. The constructor makes the GUID key because
 * the key is not auto-incremented. The two Disable_Speakerphone columns are bool?, most other
 * settings are byte? holding 0–255 or null, and times, durations, volumes, server names and a few
 * others are strings. Each setter stores the value and then reports the column name to
 * MarkColumnModified, with no range check, parsing or comparison against the previous value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoProductSpecificConfigurationLayoutGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoProductSpecificConfigurationLayoutGroup : CairsDBRecord<CiscoProductSpecificConfigurationLayoutGroup>
    {
        public CiscoProductSpecificConfigurationLayoutGroup()
        {
            // Only the key is marked modified at construction. Every setting below stays null and
            // unmarked until assigned, so a new object carries no setting changes.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The only required column besides the key. As a non-nullable Guid it cannot be null, and
        /// a new instance holds the type default here until a caller sets it.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// bool? has three states: null, true and false. .Value throws on null, and
        /// GetValueOrDefault() turns null into false, which hides the difference.
        /// </summary>
        private bool? _Disable_Speakerphone;
        [Column("Disable_Speakerphone")]
        public bool? Disable_Speakerphone
        {
            get { return _Disable_Speakerphone; }
            set { _Disable_Speakerphone = value; MarkColumnModified("Disable_Speakerphone"); }
        }

        /// <summary>
        /// Independent of Disable_Speakerphone; nothing here keeps the two flags consistent, so
        /// both, either or neither may be true.
        /// </summary>
        private bool? _Disable_Speakerphone_and_Headset;
        [Column("Disable_Speakerphone_and_Headset")]
        public bool? Disable_Speakerphone_and_Headset
        {
            get { return _Disable_Speakerphone_and_Headset; }
            set { _Disable_Speakerphone_and_Headset = value; MarkColumnModified("Disable_Speakerphone_and_Headset"); }
        }

        /// <summary>
        /// The setting codes are raw bytes; this class attaches no meaning to any value and accepts
        /// the whole 0–255 range.
        /// </summary>
        private byte? _PC_Port;
        [Column("PC_Port")]
        public byte? PC_Port
        {
            get { return _PC_Port; }
            set { _PC_Port = value; MarkColumnModified("PC_Port"); }
        }

        private byte? _Settings_Access;
        [Column("Settings_Access")]
        public byte? Settings_Access
        {
            get { return _Settings_Access; }
            set { _Settings_Access = value; MarkColumnModified("Settings_Access"); }
        }

        private byte? _Gratuitous_Arp;
        [Column("Gratuitous_Arp")]
        public byte? Gratuitous_Arp
        {
            get { return _Gratuitous_Arp; }
            set { _Gratuitous_Arp = value; MarkColumnModified("Gratuitous_Arp"); }
        }

        /// <summary>
        /// Setting a byte? to null calls MarkColumnModified just as a value does, so clearing a
        /// setting is marked the same as changing it.
        /// </summary>
        private byte? _PC_Voice_Vlan_Access;
        [Column("PC_Voice_Vlan_Access")]
        public byte? PC_Voice_Vlan_Access
        {
            get { return _PC_Voice_Vlan_Access; }
            set { _PC_Voice_Vlan_Access = value; MarkColumnModified("PC_Voice_Vlan_Access"); }
        }

        private byte? _Auto_Line_Select;
        [Column("Auto_Line_Select")]
        public byte? Auto_Line_Select
        {
            get { return _Auto_Line_Select; }
            set { _Auto_Line_Select = value; MarkColumnModified("Auto_Line_Select"); }
        }

        private byte? _Web_Access;
        [Column("Web_Access")]
        public byte? Web_Access
        {
            get { return _Web_Access; }
            set { _Web_Access = value; MarkColumnModified("Web_Access"); }
        }

        /// <summary>
        /// Text, not a date or a set of days, so its format is whatever the caller writes. An empty
        /// string and null are stored as different values.
        /// </summary>
        private string _Days_Display_Not_Active;
        [Column("Days_Display_Not_Active")]
        public string Days_Display_Not_Active
        {
            get { return _Days_Display_Not_Active; }
            set { _Days_Display_Not_Active = value; MarkColumnModified("Days_Display_Not_Active"); }
        }

        /// <summary>
        /// Display_On_Time, Display_On_Duration and Display_Idle_Timeout are all strings, so
        /// comparing or adding them requires parsing first, and nothing here parses them.
        /// </summary>
        private string _Display_On_Time;
        [Column("Display_On_Time")]
        public string Display_On_Time
        {
            get { return _Display_On_Time; }
            set { _Display_On_Time = value; MarkColumnModified("Display_On_Time"); }
        }

        private string _Display_On_Duration;
        [Column("Display_On_Duration")]
        public string Display_On_Duration
        {
            get { return _Display_On_Duration; }
            set { _Display_On_Duration = value; MarkColumnModified("Display_On_Duration"); }
        }

        private string _Display_Idle_Timeout;
        [Column("Display_Idle_Timeout")]
        public string Display_Idle_Timeout
        {
            get { return _Display_Idle_Timeout; }
            set { _Display_Idle_Timeout = value; MarkColumnModified("Display_Idle_Timeout"); }
        }

        /// <summary>
        /// Each assignment marks its column even if it repeats the current value, because the
        /// setter makes no comparison.
        /// </summary>
        private byte? _Span_To_Pc_Port;
        [Column("Span_To_Pc_Port")]
        public byte? Span_To_Pc_Port
        {
            get { return _Span_To_Pc_Port; }
            set { _Span_To_Pc_Port = value; MarkColumnModified("Span_To_Pc_Port"); }
        }

        private byte? _Logging_Display;
        [Column("Logging_Display")]
        public byte? Logging_Display
        {
            get { return _Logging_Display; }
            set { _Logging_Display = value; MarkColumnModified("Logging_Display"); }
        }

        /// <summary>
        /// Server names and addresses are stored as given, with no lookup or format check on
        /// assignment.
        /// </summary>
        private string _Load_Server;
        [Column("Load_Server")]
        public string Load_Server
        {
            get { return _Load_Server; }
            set { _Load_Server = value; MarkColumnModified("Load_Server"); }
        }

        /// <summary>
        /// A nullable byte, while the three Recording_Tone_* columns after it are strings, so code
        /// reading the tone settings handles two representations.
        /// </summary>
        private byte? _Recording_Tone;
        [Column("Recording_Tone")]
        public byte? Recording_Tone
        {
            get { return _Recording_Tone; }
            set { _Recording_Tone = value; MarkColumnModified("Recording_Tone"); }
        }

        /// <summary>
        /// A volume kept as text, so "50" and "050" are different strings here, and checks on the
        /// raw value can disagree with a numeric comparison.
        /// </summary>
        private string _Recording_Tone_Local_Volume;
        [Column("Recording_Tone_Local_Volume")]
        public string Recording_Tone_Local_Volume
        {
            get { return _Recording_Tone_Local_Volume; }
            set { _Recording_Tone_Local_Volume = value; MarkColumnModified("Recording_Tone_Local_Volume"); }
        }

        private string _Recording_Tone_Remote_Volume;
        [Column("Recording_Tone_Remote_Volume")]
        public string Recording_Tone_Remote_Volume
        {
            get { return _Recording_Tone_Remote_Volume; }
            set { _Recording_Tone_Remote_Volume = value; MarkColumnModified("Recording_Tone_Remote_Volume"); }
        }

        private string _Recording_Tone_Duration;
        [Column("Recording_Tone_Duration")]
        public string Recording_Tone_Duration
        {
            get { return _Recording_Tone_Duration; }
            set { _Recording_Tone_Duration = value; MarkColumnModified("Recording_Tone_Duration"); }
        }

        /// <summary>
        /// Reading an unset setting gives null, never 0; code that wants 0 in that case must call
        /// GetValueOrDefault() explicitly.
        /// </summary>
        private byte? _Display_On_When_Incoming_Call;
        [Column("Display_On_When_Incoming_Call")]
        public byte? Display_On_When_Incoming_Call
        {
            get { return _Display_On_When_Incoming_Call; }
            set { _Display_On_When_Incoming_Call = value; MarkColumnModified("Display_On_When_Incoming_Call"); }
        }

        /// <summary>
        /// As with the other byte? settings, reading into an int widens without loss (a stored 255
        /// reads as 255), but writing an int back needs an explicit cast.
        /// </summary>
        private byte? _RTCP;
        [Column("RTCP")]
        public byte? RTCP
        {
            get { return _RTCP; }
            set { _RTCP = value; MarkColumnModified("RTCP"); }
        }

        /// <summary>
        /// A timer kept as text; the setter neither converts it to a number nor bounds it.
        /// </summary>
        private string _More_Softkey_Timer;
        [Column("More_Softkey_Timer")]
        public string More_Softkey_Timer
        {
            get { return _More_Softkey_Timer; }
            set { _More_Softkey_Timer = value; MarkColumnModified("More_Softkey_Timer"); }
        }

        private byte? _Auto_Call_Select;
        [Column("Auto_Call_Select")]
        public byte? Auto_Call_Select
        {
            get { return _Auto_Call_Select; }
            set { _Auto_Call_Select = value; MarkColumnModified("Auto_Call_Select"); }
        }

        /// <summary>
        /// Paired by name with Load_Server above, but the two are independent strings and may each
        /// be null on its own.
        /// </summary>
        private string _Log_Server;
        [Column("Log_Server")]
        public string Log_Server
        {
            get { return _Log_Server; }
            set { _Log_Server = value; MarkColumnModified("Log_Server"); }
        }

        /// <summary>
        /// The codec and wideband settings that follow are separate byte? columns; none constrains
        /// another, so handset and headset values can differ freely.
        /// </summary>
        private byte? _Advertise_G722_Codec;
        [Column("Advertise_G722_Codec")]
        public byte? Advertise_G722_Codec
        {
            get { return _Advertise_G722_Codec; }
            set { _Advertise_G722_Codec = value; MarkColumnModified("Advertise_G722_Codec"); }
        }

        private byte? _Wideband_Headset_UI_Control;
        [Column("Wideband_Headset_UI_Control")]
        public byte? Wideband_Headset_UI_Control
        {
            get { return _Wideband_Headset_UI_Control; }
            set { _Wideband_Headset_UI_Control = value; MarkColumnModified("Wideband_Headset_UI_Control"); }
        }

        private byte? _Wideband_Handset_UI_Control;
        [Column("Wideband_Handset_UI_Control")]
        public byte? Wideband_Handset_UI_Control
        {
            get { return _Wideband_Handset_UI_Control; }
            set { _Wideband_Handset_UI_Control = value; MarkColumnModified("Wideband_Handset_UI_Control"); }
        }

        private byte? _Wideband_Headset;
        [Column("Wideband_Headset")]
        public byte? Wideband_Headset
        {
            get { return _Wideband_Headset; }
            set { _Wideband_Headset = value; MarkColumnModified("Wideband_Headset"); }
        }

        private byte? _Wideband_Handset;
        [Column("Wideband_Handset")]
        public byte? Wideband_Handset
        {
            get { return _Wideband_Handset; }
            set { _Wideband_Handset = value; MarkColumnModified("Wideband_Handset"); }
        }

        private byte? _Peer_Firmware_Sharing;
        [Column("Peer_Firmware_Sharing")]
        public byte? Peer_Firmware_Sharing
        {
            get { return _Peer_Firmware_Sharing; }
            set { _Peer_Firmware_Sharing = value; MarkColumnModified("Peer_Firmware_Sharing"); }
        }

        /// <summary>
        /// Discovery settings are split across four byte? columns, one for each protocol on each
        /// port, and each is set and marked on its own.
        /// </summary>
        private byte? _Cisco_Discovery_Protocol_Switch_Port;
        [Column("Cisco_Discovery_Protocol_Switch_Port")]
        public byte? Cisco_Discovery_Protocol_Switch_Port
        {
            get { return _Cisco_Discovery_Protocol_Switch_Port; }
            set { _Cisco_Discovery_Protocol_Switch_Port = value; MarkColumnModified("Cisco_Discovery_Protocol_Switch_Port"); }
        }

        private byte? _Cisco_Discovery_Protocol_PC_Port;
        [Column("Cisco_Discovery_Protocol_PC_Port")]
        public byte? Cisco_Discovery_Protocol_PC_Port
        {
            get { return _Cisco_Discovery_Protocol_PC_Port; }
            set { _Cisco_Discovery_Protocol_PC_Port = value; MarkColumnModified("Cisco_Discovery_Protocol_PC_Port"); }
        }

        private byte? _Link_Layer_Discovery_Protocol_Switch_Port;
        [Column("Link_Layer_Discovery_Protocol_Switch_Port")]
        public byte? Link_Layer_Discovery_Protocol_Switch_Port
        {
            get { return _Link_Layer_Discovery_Protocol_Switch_Port; }
            set { _Link_Layer_Discovery_Protocol_Switch_Port = value; MarkColumnModified("Link_Layer_Discovery_Protocol_Switch_Port"); }
        }

        private byte? _Link_Layer_Discovery_Protocol_PC_Port;
        [Column("Link_Layer_Discovery_Protocol_PC_Port")]
        public byte? Link_Layer_Discovery_Protocol_PC_Port
        {
            get { return _Link_Layer_Discovery_Protocol_PC_Port; }
            set { _Link_Layer_Discovery_Protocol_PC_Port = value; MarkColumnModified("Link_Layer_Discovery_Protocol_PC_Port"); }
        }

        /// <summary>
        /// The only string among the LLDP columns; no length limit is enforced here.
        /// </summary>
        private string _LLDP_Asset_ID;
        [Column("LLDP_Asset_ID")]
        public string LLDP_Asset_ID
        {
            get { return _LLDP_Asset_ID; }
            set { _LLDP_Asset_ID = value; MarkColumnModified("LLDP_Asset_ID"); }
        }

        /// <summary>
        /// Nullable like the other LLDP byte settings, so a row can hold an asset ID with no power
        /// priority.
        /// </summary>
        private byte? _LLDP_Power_Priority;
        [Column("LLDP_Power_Priority")]
        public byte? LLDP_Power_Priority
        {
            get { return _LLDP_Power_Priority; }
            set { _LLDP_Power_Priority = value; MarkColumnModified("LLDP_Power_Priority"); }
        }

        /// <summary>
        /// Kept separate from Load_Server and Log_Server, so an IPv4 and an IPv6 server can both be
        /// stored, and neither value is copied into the other.
        /// </summary>
        private string _IPv6_Load_Server;
        [Column("IPv6_Load_Server")]
        public string IPv6_Load_Server
        {
            get { return _IPv6_Load_Server; }
            set { _IPv6_Load_Server = value; MarkColumnModified("IPv6_Load_Server"); }
        }

        private string _IPv6_Log_Server;
        [Column("IPv6_Log_Server")]
        public string IPv6_Log_Server
        {
            get { return _IPv6_Log_Server; }
            set { _IPv6_Log_Server = value; MarkColumnModified("IPv6_Log_Server"); }
        }

        private byte? _Authentication_802dot1x;
        [Column("Authentication_802dot1x")]
        public byte? Authentication_802dot1x
        {
            get { return _Authentication_802dot1x; }
            set { _Authentication_802dot1x = value; MarkColumnModified("Authentication_802dot1x"); }
        }

        private byte? _Detect_Unified_CM_Connection_Failure;
        [Column("Detect_Unified_CM_Connection_Failure")]
        public byte? Detect_Unified_CM_Connection_Failure
        {
            get { return _Detect_Unified_CM_Connection_Failure; }
            set { _Detect_Unified_CM_Connection_Failure = value; MarkColumnModified("Detect_Unified_CM_Connection_Failure"); }
        }

        /// <summary>
        /// Stored as a byte, unlike the string recording-tone volumes above, so it can be compared
        /// numerically without parsing.
        /// </summary>
        private byte? _Minimum_Ring_Volume;
        [Column("Minimum_Ring_Volume")]
        public byte? Minimum_Ring_Volume
        {
            get { return _Minimum_Ring_Volume; }
            set { _Minimum_Ring_Volume = value; MarkColumnModified("Minimum_Ring_Volume"); }
        }

        /// <summary>
        /// A raw byte level in which 0 and null are distinct states, and the type alone caps the
        /// value at 255.
        /// </summary>
        private byte? _Headset_Sidetone_Level;
        [Column("Headset_Sidetone_Level")]
        public byte? Headset_Sidetone_Level
        {
            get { return _Headset_Sidetone_Level; }
            set { _Headset_Sidetone_Level = value; MarkColumnModified("Headset_Sidetone_Level"); }
        }

        /// <summary>
        /// The access settings from here through Login_Access are separate nullable bytes, so null
        /// leaves each one empty rather than at 0.
        /// </summary>
        private byte? _HTTPS_Server;
        [Column("HTTPS_Server")]
        public byte? HTTPS_Server
        {
            get { return _HTTPS_Server; }
            set { _HTTPS_Server = value; MarkColumnModified("HTTPS_Server"); }
        }

        private byte? _Switch_Port_Remote_Configuration;
        [Column("Switch_Port_Remote_Configuration")]
        public byte? Switch_Port_Remote_Configuration
        {
            get { return _Switch_Port_Remote_Configuration; }
            set { _Switch_Port_Remote_Configuration = value; MarkColumnModified("Switch_Port_Remote_Configuration"); }
        }

        /// <summary>
        /// A byte? rather than a bool?, so more than two non-null values fit; which values are used
        /// is not defined here.
        /// </summary>
        private byte? _SSH_Access;
        [Column("SSH_Access")]
        public byte? SSH_Access
        {
            get { return _SSH_Access; }
            set { _SSH_Access = value; MarkColumnModified("SSH_Access"); }
        }

        private byte? _Login_Access;
        [Column("Login_Access")]
        public byte? Login_Access
        {
            get { return _Login_Access; }
            set { _Login_Access = value; MarkColumnModified("Login_Access"); }
        }

        /// <summary>
        /// The digits in the name are part of the column string and must match the table column
        /// exactly, as with every Column attribute here.
        /// </summary>
        private byte? _SRTCP_80bit;
        [Column("SRTCP_80bit")]
        public byte? SRTCP_80bit
        {
            get { return _SRTCP_80bit; }
            set { _SRTCP_80bit = value; MarkColumnModified("SRTCP_80bit"); }
        }

        /// <summary>
        /// Free text stored exactly as assigned; nothing here trims or limits it.
        /// </summary>
        private string _Customer_Support_Use;
        [Column("Customer_Support_Use")]
        public string Customer_Support_Use
        {
            get { return _Customer_Support_Use; }
            set { _Customer_Support_Use = value; MarkColumnModified("Customer_Support_Use"); }
        }
    }
}
