/*
 * Maps three child tables of StandardSetTemplateCiscoPhone, each row linked to its parent through
 * StandardSetTemplateCiscoPhoneGUID and keyed by its own GUID, which the constructor generates.
 * The first class holds MLPP and confidential-access settings, the second a long list of
 * product-specific phone options, and the third protocol-specific settings. All three follow one
 * pattern: a private backing field, a [Column] property whose setter stores the value and then
 * passes the column name to MarkColumnModified, and an Ignore-marked parent reference that is not
 * mapped. Option values are nullable bytes, nullable booleans or strings, so a null stays distinct
 * from zero, false or empty text. None of these classes declares a version column.
 */
namespace Unique.Lib.Model.Display
{
    using System;
    using Unique.Lib.NPoco;

    #region StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel
    /// <summary>
    /// ExplicitColumns limits mapping to [Column] properties, and AutoIncrement = false leaves key
    /// generation to the constructor rather than the database. The same rules apply to the other
    /// two classes here.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [DisplayModel]
    [TableName("StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel")]
    public class StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel : CairsDBRecord<StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel>
    {
        /// <summary>
        /// _GUID is this row's own key. _StandardSetTemplateCiscoPhoneGUID holds the parent phone
        /// template's key and is the only link to the parent that is stored as a column.
        /// </summary>
        private System.Guid _GUID;
        private System.Guid _StandardSetTemplateCiscoPhoneGUID;
        private string _MLPP_Domain;
        private string _MLPP_Indication;
        private string _MLPP_Preemption;
        /// <summary>
        /// The mode is a nullable byte while the level is free text. A null mode is a separate
        /// state from 0, and the code attaches no meaning to particular numbers.
        /// </summary>
        private byte? _Confidential_Access_Mode;
        private string _Confidential_Access_Level;

        /// <summary>
        /// Convenience reference to the parent, excluded by Ignore. Assigning it does not update
        /// StandardSetTemplateCiscoPhoneGUID, and changing that GUID does not clear or reload this
        /// reference.
        /// </summary>
        [ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID")]
        [Ignore]
        public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }

        /// <summary>
        /// The key goes through the GUID setter, so each new instance starts with "GUID" already
        /// reported as modified and with a key from Guid.NewGuid.
        /// </summary>
        public StandardSetTemplateCiscoPhoneMlppAndConfidentialAccessLevel()
        {
            GUID = Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get
            {
                return this._GUID;
            }

            set
            {
                this._GUID = value;
                // The setter does not compare old and new values. Reassigning the same GUID still
                // reports the key column, as every setter in these classes does for its own
                // column.
                MarkColumnModified("GUID");
            }
        }

        /// <summary>
        /// The ForeignKey attribute above names this column by the same string, so the property
        /// name and that attribute text must stay identical.
        /// </summary>
        [Column]
        public System.Guid StandardSetTemplateCiscoPhoneGUID
        {
            get { return _StandardSetTemplateCiscoPhoneGUID; }
            set
            {
                _StandardSetTemplateCiscoPhoneGUID = value;
                MarkColumnModified("StandardSetTemplateCiscoPhoneGUID");
                
            }
        }
        /// <summary>
        /// The MLPP values are plain strings with no allowed set enforced here. Any text, empty
        /// string or null is stored and reported as it is assigned.
        /// </summary>
        [Column]
        public string MLPP_Domain
        {
            get { return _MLPP_Domain; }
            set
            {
                _MLPP_Domain = value;
                MarkColumnModified("MLPP_Domain");

            }
        }
        [Column]
        public string MLPP_Indication
        {
            get { return _MLPP_Indication; }
            set
            {
                _MLPP_Indication = value;
                MarkColumnModified("MLPP_Indication");
                
            }
        }
        [Column]
        public string MLPP_Preemption
        {
            get { return _MLPP_Preemption; }
            set
            {
                _MLPP_Preemption = value;
                MarkColumnModified("MLPP_Preemption");
                
            }
        }
        [Column]
        public byte? Confidential_Access_Mode
        {
            get { return _Confidential_Access_Mode; }
            set
            {
                _Confidential_Access_Mode = value;
                // Assigning null still calls MarkColumnModified, so clearing the mode is reported
                // as a change just like setting a number.
                MarkColumnModified("Confidential_Access_Mode");
                
            }
        }

        /// <summary>
        /// No rule ties this level to Confidential_Access_Mode. Setting one leaves the other as it
        /// was, so a level can be stored with a null mode.
        /// </summary>
        [Column]
        public string Confidential_Access_Level
        {
            get { return _Confidential_Access_Level; }
            set
            {
                _Confidential_Access_Level = value;
                MarkColumnModified("Confidential_Access_Level");
                
            }
        }

    }
    #endregion

    #region StandardSetTemplateCiscoPhoneProductSpecificConfiguration
    /// <summary>
    /// Holds the largest set of columns in this file. Every option is either a nullable value type
    /// or a string, so a row can be created with only its key and parent GUID filled in.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [DisplayModel]
    [TableName("StandardSetTemplateCiscoPhoneProductSpecificConfiguration")]
    public class StandardSetTemplateCiscoPhoneProductSpecificConfiguration : CairsDBRecord<StandardSetTemplateCiscoPhoneProductSpecificConfiguration>
    {
        private System.Guid _GUID;
        private System.Guid _StandardSetTemplateCiscoPhoneGUID;
        /// <summary>
        /// The two speakerphone flags are separate nullable booleans and nothing links them. For
        /// example, Disable_Speakerphone = false with Disable_Speakerphone_and_Headset = true is
        /// stored exactly as given.
        /// </summary>
        private bool? _Disable_Speakerphone;
        private bool? _Disable_Speakerphone_and_Headset;
        /// <summary>
        /// From here most device options are nullable bytes. The setters accept any value from 0 to
        /// 255, or null, without range checks, and the code gives particular numbers no meaning.
        /// </summary>
        private byte? _PC_Port;
        private byte? _Settings_Access;
        private byte? _Gratuitous_Arp;
        private byte? _PC_Voice_Vlan_Access;
        private byte? _Auto_Line_Select;
        private byte? _Web_Access;
        /// <summary>
        /// Day lists, times, durations and timeouts are held as strings and never parsed here. A
        /// malformed value is stored and reported the same as a well-formed one.
        /// </summary>
        private string _Days_Display_Not_Active;
        private string _Display_On_Time;
        private string _Display_On_Duration;
        private string _Display_Idle_Timeout;
        private byte? _Span_To_Pc_Port;
        private byte? _Logging_Display;
        /// <summary>
        /// Server settings, including the IPv6 variants further down, are plain strings with no
        /// address validation in this class.
        /// </summary>
        private string _Load_Server;
        private byte? _Recording_Tone;
        /// <summary>
        /// The recording tone itself is a byte, but its volumes and duration are strings. So a
        /// numeric-looking volume here is never range-checked or converted.
        /// </summary>
        private string _Recording_Tone_Local_Volume;
        private string _Recording_Tone_Remote_Volume;
        private string _Recording_Tone_Duration;
        private byte? _Display_On_When_Incoming_Call;
        private byte? _RTCP;
        private string _More_Softkey_Timer;
        private byte? _Auto_Call_Select;
        private string _Log_Server;
        private byte? _Advertise_G722_Codec;
        private byte? _Wideband_Headset_UI_Control;
        private byte? _Wideband_Handset_UI_Control;
        private byte? _Wideband_Headset;
        private byte? _Wideband_Handset;
        private byte? _Peer_Firmware_Sharing;
        private byte? _Cisco_Discovery_Protocol_Switch_Port;
        private byte? _Cisco_Discovery_Protocol_PC_Port;
        private byte? _Link_Layer_Discovery_Protocol_Switch_Port;
        private byte? _Link_Layer_Discovery_Protocol_PC_Port;
        private string _LLDP_Asset_ID;
        private byte? _LLDP_Power_Priority;
        private string _IPv6_Load_Server;
        private string _IPv6_Log_Server;
        /// <summary>
        /// The security and access options from here through SRTCP_80bit follow the same
        /// nullable-byte pattern, so null stays distinct from any stored number.
        /// </summary>
        private byte? _Authentication_802dot1x;
        private byte? _Detect_Unified_CM_Connection_Failure;
        private byte? _Minimum_Ring_Volume;
        private byte? _Headset_Sidetone_Level;
        private byte? _HTTPS_Server;
        private byte? _Switch_Port_Remote_Configuration;
        private byte? _SSH_Access;
        private byte? _Login_Access;
        private byte? _SRTCP_80bit;
        private string _Customer_Support_Use;

        /// <summary>
        /// Parent phone template reference, excluded from mapping by Ignore. It is kept separate
        /// from StandardSetTemplateCiscoPhoneGUID, and neither one updates the other.
        /// </summary>
        [ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID")]
        [Ignore]
        public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }

        /// <summary>
        /// The constructor sets the key through the GUID property, so a new configuration row
        /// reports "GUID" as modified before any option is set.
        /// </summary>
        public StandardSetTemplateCiscoPhoneProductSpecificConfiguration()
        {
            GUID = Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get
            {
                return this._GUID;
            }

            set
            {
                this._GUID = value;
                MarkColumnModified("GUID");
            }
        }

        [Column]
        public System.Guid StandardSetTemplateCiscoPhoneGUID
        {
            get { return _StandardSetTemplateCiscoPhoneGUID; }
            set 
            { 
                _StandardSetTemplateCiscoPhoneGUID = value;
                // This is the only column in this class that the ForeignKey attribute refers to,
                // and it must keep the string given there.
                MarkColumnModified("StandardSetTemplateCiscoPhoneGUID");
            }
        }
        /// <summary>
        /// With a nullable boolean, assigning null, false or true are three distinct stored states,
        /// and each one calls MarkColumnModified.
        /// </summary>
        [Column]
        public bool? Disable_Speakerphone
        {
            get { return _Disable_Speakerphone; }
            set 
            { 
                _Disable_Speakerphone = value;
                MarkColumnModified("Disable_Speakerphone");
            }
        }
        [Column]
        public bool? Disable_Speakerphone_and_Headset
        {
            get { return _Disable_Speakerphone_and_Headset; }
            set 
            {
                _Disable_Speakerphone_and_Headset = value;
                MarkColumnModified("Disable_Speakerphone_and_Headset");
            }
        }
        [Column]
        public byte? PC_Port
        {
            get { return _PC_Port; }
            set 
            {
                _PC_Port = value;
                // Each setter reports only its own column. Changing PC_Port does not report
                // Span_To_Pc_Port or PC_Voice_Vlan_Access, even though they share a subject.
                MarkColumnModified("PC_Port");
            }
        }
        [Column]
        public byte? Settings_Access
        {
            get { return _Settings_Access; }
            set 
            {
                _Settings_Access = value;
                MarkColumnModified("Settings_Access");
            }
        }
        [Column]
        public byte? Gratuitous_Arp
        {
            get { return _Gratuitous_Arp; }
            set 
            {
                _Gratuitous_Arp = value;
                MarkColumnModified("Gratuitous_Arp");
            }
        }
        [Column]
        public byte? PC_Voice_Vlan_Access
        {
            get { return _PC_Voice_Vlan_Access; }
            set 
            {
                _PC_Voice_Vlan_Access = value;
                MarkColumnModified("PC_Voice_Vlan_Access");
            }
        }
        [Column]
        public byte? Auto_Line_Select
        {
            get { return _Auto_Line_Select; }
            set
            {
                _Auto_Line_Select = value;
                MarkColumnModified("Auto_Line_Select");
            }
        }
        [Column]
        public byte? Web_Access
        {
            get { return _Web_Access; }
            set 
            {
                _Web_Access = value;
                MarkColumnModified("Web_Access");
            }
        }
        /// <summary>
        /// The days are held as one string, so any list is kept in whatever format the caller used;
        /// nothing here splits or checks it.
        /// </summary>
        [Column]
        public string Days_Display_Not_Active
        {
            get { return _Days_Display_Not_Active; }
            set 
            {
                _Days_Display_Not_Active = value;
                MarkColumnModified("Days_Display_Not_Active");
            }
        }
        [Column]
        public string Display_On_Time
        {
            get { return _Display_On_Time; }
            set
            {
                _Display_On_Time = value;
                MarkColumnModified("Display_On_Time");
            }
        }
        [Column]
        public string Display_On_Duration
        {
            get { return _Display_On_Duration; }
            set 
            {
                _Display_On_Duration = value;
                MarkColumnModified("Display_On_Duration");
            }
        }
        [Column]
        public string Display_Idle_Timeout
        {
            get { return _Display_Idle_Timeout; }
            set 
            {
                _Display_Idle_Timeout = value;
                MarkColumnModified("Display_Idle_Timeout");
            }
        }
        [Column]
        public byte? Span_To_Pc_Port
        {
            get { return _Span_To_Pc_Port; }
            set 
            {
                _Span_To_Pc_Port = value;
                MarkColumnModified("Span_To_Pc_Port");
            }
        }
        [Column]
        public byte? Logging_Display
        {
            get { return _Logging_Display; }
            set 
            {
                _Logging_Display = value;
                MarkColumnModified("Logging_Display");
            }
        }
        [Column]
        public string Load_Server
        {
            get { return _Load_Server; }
            set 
            {
                _Load_Server = value;
                MarkColumnModified("Load_Server");
            }
        }
        /// <summary>
        /// Recording_Tone is independent of the three recording-tone strings that follow. Setting
        /// them while the tone is null is accepted.
        /// </summary>
        [Column]
        public byte? Recording_Tone
        {
            get { return _Recording_Tone; }
            set 
            {
                _Recording_Tone = value;
                MarkColumnModified("Recording_Tone");
            }
        }
        [Column]
        public string Recording_Tone_Local_Volume
        {
            get { return _Recording_Tone_Local_Volume; }
            set 
            {
                _Recording_Tone_Local_Volume = value;
                MarkColumnModified("Recording_Tone_Local_Volume");
            }
        }
        [Column]
        public string Recording_Tone_Remote_Volume
        {
            get { return _Recording_Tone_Remote_Volume; }
            set 
            {
                _Recording_Tone_Remote_Volume = value;
                MarkColumnModified("Recording_Tone_Remote_Volume");
            }
        }
        [Column]
        public string Recording_Tone_Duration
        {
            get { return _Recording_Tone_Duration; }
            set 
            {
                _Recording_Tone_Duration = value;
                MarkColumnModified("Recording_Tone_Duration");
            }
        }
        [Column]
        public byte? Display_On_When_Incoming_Call
        {
            get { return _Display_On_When_Incoming_Call; }
            set 
            {
                _Display_On_When_Incoming_Call = value;
                MarkColumnModified("Display_On_When_Incoming_Call");
            }
        }
        /// <summary>
        /// Stored as a nullable byte like the other toggles, so the value is not limited to 0 and 1
        /// here.
        /// </summary>
        [Column]
        public byte? RTCP
        {
            get { return _RTCP; }
            set 
            {
                _RTCP = value;
                MarkColumnModified("RTCP");
            }
        }
        [Column]
        public string More_Softkey_Timer
        {
            get { return _More_Softkey_Timer; }
            set 
            {
                _More_Softkey_Timer = value;
                MarkColumnModified("More_Softkey_Timer");
            }
        }
        [Column]
        public byte? Auto_Call_Select
        {
            get { return _Auto_Call_Select; }
            set 
            {
                _Auto_Call_Select = value;
                MarkColumnModified("Auto_Call_Select");
            }
        }
        [Column]
        public string Log_Server
        {
            get { return _Log_Server; }
            set 
            {
                _Log_Server = value;
                MarkColumnModified("Log_Server");
            }
        }
        /// <summary>
        /// The codec and wideband settings from here through Wideband_Handset are five separate
        /// nullable bytes with no rule linking them.
        /// </summary>
        [Column]
        public byte? Advertise_G722_Codec
        {
            get { return _Advertise_G722_Codec; }
            set 
            {
                _Advertise_G722_Codec = value;
                MarkColumnModified("Advertise_G722_Codec");
            }
        }
        [Column]
        public byte? Wideband_Headset_UI_Control
        {
            get { return _Wideband_Headset_UI_Control; }
            set 
            {
                _Wideband_Headset_UI_Control = value;
                MarkColumnModified("Wideband_Headset_UI_Control");
            }
        }        
        [Column]
        public byte? Wideband_Handset_UI_Control
        {
            get { return _Wideband_Handset_UI_Control; }
            set 
            {
                _Wideband_Handset_UI_Control = value;
                MarkColumnModified("Wideband_Handset_UI_Control");
            }
        }
        [Column]
        public byte? Wideband_Headset
        {
            get { return _Wideband_Headset; }
            set 
            {
                _Wideband_Headset = value;
                MarkColumnModified("Wideband_Headset");
            }
        }
        [Column]
        public byte? Wideband_Handset
        {
            get { return _Wideband_Handset; }
            set 
            {
                _Wideband_Handset = value;
                MarkColumnModified("Wideband_Handset");
            }
        }
        [Column]
        public byte? Peer_Firmware_Sharing
        {
            get { return _Peer_Firmware_Sharing; }
            set 
            {
                _Peer_Firmware_Sharing = value;
                MarkColumnModified("Peer_Firmware_Sharing");
            }
        }
        /// <summary>
        /// The two discovery protocols each have separate switch-port and PC-port columns, giving
        /// four independent nullable bytes.
        /// </summary>
        [Column]
        public byte? Cisco_Discovery_Protocol_Switch_Port
        {
            get { return _Cisco_Discovery_Protocol_Switch_Port; }
            set 
            {
                _Cisco_Discovery_Protocol_Switch_Port = value;
                MarkColumnModified("Cisco_Discovery_Protocol_Switch_Port");
            }
        }
        [Column]
        public byte? Cisco_Discovery_Protocol_PC_Port
        {
            get { return _Cisco_Discovery_Protocol_PC_Port; }
            set 
            {
                _Cisco_Discovery_Protocol_PC_Port = value;
                MarkColumnModified("Cisco_Discovery_Protocol_PC_Port");
            }
        }
        [Column]
        public byte? Link_Layer_Discovery_Protocol_Switch_Port
        {
            get { return _Link_Layer_Discovery_Protocol_Switch_Port; }
            set 
            {
                _Link_Layer_Discovery_Protocol_Switch_Port = value;
                MarkColumnModified("Link_Layer_Discovery_Protocol_Switch_Port");
            }
        }
        [Column]
        public byte? Link_Layer_Discovery_Protocol_PC_Port
        {
            get { return _Link_Layer_Discovery_Protocol_PC_Port; }
            set 
            {
                _Link_Layer_Discovery_Protocol_PC_Port = value;
                MarkColumnModified("Link_Layer_Discovery_Protocol_PC_Port");
            }
        }
        /// <summary>
        /// The asset identifier is free text, while LLDP_Power_Priority below is a nullable byte;
        /// the two are stored independently.
        /// </summary>
        [Column]
        public string LLDP_Asset_ID
        {
            get { return _LLDP_Asset_ID; }
            set 
            {
                _LLDP_Asset_ID = value;
                MarkColumnModified("LLDP_Asset_ID");
            }
        }
        [Column]
        public byte? LLDP_Power_Priority
        {
            get { return _LLDP_Power_Priority; }
            set 
            {
                _LLDP_Power_Priority = value;
                MarkColumnModified("LLDP_Power_Priority");
            }
        }
        [Column]
        public string IPv6_Load_Server
        {
            get { return _IPv6_Load_Server; }
            set 
            {
                _IPv6_Load_Server = value;
                MarkColumnModified("IPv6_Load_Server");
            }
        }
        [Column]
        public string IPv6_Log_Server
        {
            get { return _IPv6_Log_Server; }
            set 
            {
                _IPv6_Log_Server = value;
                MarkColumnModified("IPv6_Log_Server");
            }
        }
        /// <summary>
        /// The authentication option is a nullable byte rather than a boolean, so any stored number
        /// is kept without interpretation.
        /// </summary>
        [Column]
        public byte? Authentication_802dot1x
        {
            get { return _Authentication_802dot1x; }
            set 
            {
                _Authentication_802dot1x = value;
                MarkColumnModified("Authentication_802dot1x");
            }
        }
        [Column]
        public byte? Detect_Unified_CM_Connection_Failure
        {
            get { return _Detect_Unified_CM_Connection_Failure; }
            set 
            {
                _Detect_Unified_CM_Connection_Failure = value;
                MarkColumnModified("Detect_Unified_CM_Connection_Failure");
            }
        }
        [Column]
        public byte? Minimum_Ring_Volume
        {
            get { return _Minimum_Ring_Volume; }
            set 
            {
                _Minimum_Ring_Volume = value;
                MarkColumnModified("Minimum_Ring_Volume");
            }
        }
        [Column]
        public byte? Headset_Sidetone_Level
        {
            get { return _Headset_Sidetone_Level; }
            set 
            {
                _Headset_Sidetone_Level = value;
                MarkColumnModified("Headset_Sidetone_Level");
            }
        }
        [Column]
        public byte? HTTPS_Server
        {
            get { return _HTTPS_Server; }
            set 
            {
                _HTTPS_Server = value;
                MarkColumnModified("HTTPS_Server");
            }
        }
        [Column]
        public byte? Switch_Port_Remote_Configuration
        {
            get { return _Switch_Port_Remote_Configuration; }
            set 
            {
                _Switch_Port_Remote_Configuration = value;
                MarkColumnModified("Switch_Port_Remote_Configuration");
            }
        }
        [Column]
        public byte? SSH_Access
        {
            get { return _SSH_Access; }
            set 
            {
                _SSH_Access = value;
                MarkColumnModified("SSH_Access");
            }
        }
        [Column]
        public byte? Login_Access
        {
            get { return _Login_Access; }
            set 
            {
                _Login_Access = value;
                MarkColumnModified("Login_Access");
            }
        }
        [Column]
        public byte? SRTCP_80bit
        {
            get { return _SRTCP_80bit; }
            set 
            {
                _SRTCP_80bit = value;
                MarkColumnModified("SRTCP_80bit");
            }
        }

        /// <summary>
        /// The last column is free text with no length or content check in the setter; any length
        /// limit would come from the table, which is not enforced here.
        /// </summary>
        [Column]
        public string Customer_Support_Use
        {
            get { return _Customer_Support_Use; }
            set 
            {
                _Customer_Support_Use = value;
                MarkColumnModified("Customer_Support_Use");
            }
        }
    }
    #endregion

    #region StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup
    /// <summary>
    /// Stores protocol-level settings for one phone template. Most values are profile or
    /// search-space names held as strings, followed by four nullable boolean flags.
    /// </summary>
    [Serializable]
    [ExplicitColumns]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [DisplayModel]
    [TableName("StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup")]
    public class StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup : CairsDBRecord<StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup>
    {
        private System.Guid _GUID;
        private System.Guid _StandardSetTemplateCiscoPhoneGUID;
        /// <summary>
        /// Packet capture mode and duration are both strings, so the duration is not parsed as a
        /// number or time span.
        /// </summary>
        private string _Packet_Capture_Mode;
        private string _Packet_Capture_Duration;
        private string _BLF_Presence_Group;
        private string _Sip_Dial_Rules;
        private string _Mtp_Preferred_Originating_Codec;
        private string _Device_Security_Profile;
        private string _Rerouting_Calling_Search_Space;
        private string _Subscribe_Calling_Search_Space;
        private string _Sip_Profile;
        private string _Digest_User;
        /// <summary>
        /// The four flags are nullable booleans, so a row can leave any of them unset (null) rather
        /// than forcing false.
        /// </summary>
        private bool? _Media_Termination_Point_Required;
        private bool? _Unattended_Port;
        private bool? _RFC2833_Disabled;
        private bool? _Require_Dtmf_Reception;

        /// <summary>
        /// Excluded from mapping by Ignore. The stored link is StandardSetTemplateCiscoPhoneGUID
        /// alone, and this reference is not kept in step with it by any code here.
        /// </summary>
        [ForeignKey(SourceColumn = "StandardSetTemplateCiscoPhoneGUID", TargetTable = "StandardSetTemplateCiscoPhone", TargetColumn = "GUID")]
        [Ignore]
        public StandardSetTemplateCiscoPhone StandardSetTemplateCiscoPhoneRecord { get; set; }

        /// <summary>
        /// Going through the GUID property means the new row already reports its key column as
        /// modified.
        /// </summary>
        public StandardSetTemplateCiscoPhoneProtocolSpecificInformationGroup()
        {
            GUID = Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get
            {
                return this._GUID;
            }

            set
            {
                this._GUID = value;
                MarkColumnModified("GUID");
            }
        }
        /// <summary>
        /// Must keep the same name the ForeignKey attribute above gives as SourceColumn, since that
        /// attribute refers to it only by string.
        /// </summary>
        [Column]
        public System.Guid StandardSetTemplateCiscoPhoneGUID
        {
            get { return _StandardSetTemplateCiscoPhoneGUID; }
            set
            {
                _StandardSetTemplateCiscoPhoneGUID = value;
                MarkColumnModified("StandardSetTemplateCiscoPhoneGUID");
            }
        }
        [Column]
        public string Packet_Capture_Mode
        {
            get { return _Packet_Capture_Mode; }
            set
            {
                _Packet_Capture_Mode = value;
                MarkColumnModified("Packet_Capture_Mode");
            }
        }
        [Column]
        public string Packet_Capture_Duration
        {
            get { return _Packet_Capture_Duration; }
            set
            {
                _Packet_Capture_Duration = value;
                MarkColumnModified("Packet_Capture_Duration");
            }
        }
        [Column]
        public string BLF_Presence_Group
        {
            get { return _BLF_Presence_Group; }
            set
            {
                _BLF_Presence_Group = value;
                MarkColumnModified("BLF_Presence_Group");
            }
        }
        /// <summary>
        /// Dial rules, profiles and calling search spaces are stored by name as plain strings.
        /// Nothing here checks that a named profile or rule exists.
        /// </summary>
        [Column]
        public string Sip_Dial_Rules
        {
            get { return _Sip_Dial_Rules; }
            set
            {
                _Sip_Dial_Rules = value;
                MarkColumnModified("Sip_Dial_Rules");
            }
        }
        [Column]
        public string Mtp_Preferred_Originating_Codec
        {
            get { return _Mtp_Preferred_Originating_Codec; }
            set
            {
                _Mtp_Preferred_Originating_Codec = value;
                MarkColumnModified("Mtp_Preferred_Originating_Codec");
            }
        }
        [Column]
        public string Device_Security_Profile
        {
            get { return _Device_Security_Profile; }
            set
            {
                _Device_Security_Profile = value;
                MarkColumnModified("Device_Security_Profile");
            }
        }
        [Column]
        public string Rerouting_Calling_Search_Space
        {
            get { return _Rerouting_Calling_Search_Space; }
            set
            {
                _Rerouting_Calling_Search_Space = value;
                MarkColumnModified("Rerouting_Calling_Search_Space");
            }
        }
        [Column]
        public string Subscribe_Calling_Search_Space
        {
            get { return _Subscribe_Calling_Search_Space; }
            set
            {
                _Subscribe_Calling_Search_Space = value;
                MarkColumnModified("Subscribe_Calling_Search_Space");
            }
        }
        [Column]
        public string Sip_Profile
        {
            get { return _Sip_Profile; }
            set
            {
                _Sip_Profile = value;
                MarkColumnModified("Sip_Profile");
            }
        }
        /// <summary>
        /// Digest_User is plain text like the names above, and it is reported through
        /// MarkColumnModified whenever it is assigned, even to the same value.
        /// </summary>
        [Column]
        public string Digest_User
        {
            get { return _Digest_User; }
            set
            {
                _Digest_User = value;
                MarkColumnModified("Digest_User");
            }
        }
        /// <summary>
        /// Null here means the flag was never set, which stays distinct from an explicit false.
        /// </summary>
        [Column]
        public bool? Media_Termination_Point_Required
        {
            get { return _Media_Termination_Point_Required; }
            set
            {
                _Media_Termination_Point_Required = value;
                MarkColumnModified("Media_Termination_Point_Required");
            }
        }
        [Column]
        public bool? Unattended_Port
        {
            get { return _Unattended_Port; }
            set
            {
                _Unattended_Port = value;
                MarkColumnModified("Unattended_Port");
            }
        }
        /// <summary>
        /// Stored exactly as assigned. The name is phrased as a negative, and the setter does no
        /// inversion, so true is stored as true.
        /// </summary>
        [Column]
        public bool? RFC2833_Disabled
        {
            get { return _RFC2833_Disabled; }
            set
            {
                _RFC2833_Disabled = value;
                MarkColumnModified("RFC2833_Disabled");
            }
        }
        /// <summary>
        /// The last column of this class follows the same store-then-report order as every setter.
        /// The field is updated before MarkColumnModified runs, so the new value is already in
        /// place when the column is reported.
        /// </summary>
        [Column]
        public bool? Require_Dtmf_Reception
        {
            get { return _Require_Dtmf_Reception; }
            set
            {
                _Require_Dtmf_Reception = value;
                MarkColumnModified("Require_Dtmf_Reception");
            }
        }
    }
    #endregion
}
