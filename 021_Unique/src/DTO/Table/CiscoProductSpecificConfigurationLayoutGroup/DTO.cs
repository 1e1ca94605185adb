/*
 * Describes the CiscoProductSpecificConfigurationLayoutGroup table in three parallel forms.
 * SchemaDef holds the table and column names as compile-time constants. SchemaName returns the
 * same names at run time, optionally prefixed with the table name for qualified SQL. DTOBasic is a
 * row object whose properties carry attribute pairs binding each one to a column for two mappers,
 * a reflection-based one and an NPoco-style one. The classes share no state beyond these strings
 * and need no call order, but most column names are written out separately in each class, so
 * renaming a column means editing all three to keep them agreeing.
 */
using System;
using System.Data.SqlClient;

namespace Unique.DTO.Table.CiscoProductSpecificConfigurationLayoutGroup
{
    /// <summary>
    /// Holds every column name as a const string, so the names can be used where C# demands
    /// compile-time constants, such as attribute arguments and switch labels. Const values are
    /// copied into referencing assemblies at compile time, so callers in other assemblies must be
    /// rebuilt after a change here.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// The table name used by SchemaName.TableOrViewName and as the prefix in every Fn method;
        /// DTOBasic's two table attributes repeat it as their own literal.
        /// </summary>
        public const string TableOrViewName = "CiscoProductSpecificConfigurationLayoutGroup";
        #region Commnet
        /// <summary>
        /// The key column, and the only constant that both SchemaName (in FnGUID) and DTOBasic (on
        /// GUID) read directly instead of repeating its value as a literal.
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// The matching DTOBasic property is the only non-key column typed as a non-nullable Guid.
        /// </summary>
        public const string FdCiscoPhoneGuid = "CiscoPhoneGuid";
        /// <summary>
        /// This column and the next are the only two mapped to bool? in DTOBasic; apart from the
        /// two Guid columns, every other column maps to byte? or string.
        /// </summary>
        public const string FdDisableSpeakerphone = "Disable_Speakerphone";
        public const string FdDisableSpeakerphoneandHeadset = "Disable_Speakerphone_and_Headset";
        public const string FdPCPort = "PC_Port";
        public const string FdSettingsAccess = "Settings_Access";
        public const string FdGratuitousArp = "Gratuitous_Arp";
        public const string FdPCVoiceVlanAccess = "PC_Voice_Vlan_Access";
        public const string FdAutoLineSelect = "Auto_Line_Select";
        public const string FdWebAccess = "Web_Access";
        /// <summary>
        /// This column and the next three map to string properties, so any day or time format is
        /// whatever text is stored; nothing in this file parses or checks it.
        /// </summary>
        public const string FdDaysDisplayNotActive = "Days_Display_Not_Active";
        public const string FdDisplayOnTime = "Display_On_Time";
        public const string FdDisplayOnDuration = "Display_On_Duration";
        public const string FdDisplayIdleTimeout = "Display_Idle_Timeout";
        public const string FdSpanToPcPort = "Span_To_Pc_Port";
        public const string FdLoggingDisplay = "Logging_Display";
        /// <summary>
        /// Maps to a string property, like its counterpart IPv6_Load_Server further down.
        /// </summary>
        public const string FdLoadServer = "Load_Server";
        /// <summary>
        /// Recording_Tone maps to byte?, while its local volume, remote volume and duration
        /// companions below all map to strings.
        /// </summary>
        public const string FdRecordingTone = "Recording_Tone";
        public const string FdRecordingToneLocalVolume = "Recording_Tone_Local_Volume";
        public const string FdRecordingToneRemoteVolume = "Recording_Tone_Remote_Volume";
        public const string FdRecordingToneDuration = "Recording_Tone_Duration";
        public const string FdDisplayOnWhenIncomingCall = "Display_On_When_Incoming_Call";
        /// <summary>
        /// Column name matches the constant and property name exactly, with no underscores to drop.
        /// </summary>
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
        /// <summary>
        /// LLDP_Asset_ID maps to a string, while the LLDP_Power_Priority column below it maps to
        /// byte?.
        /// </summary>
        public const string FdLLDPAssetID = "LLDP_Asset_ID";
        public const string FdLLDPPowerPriority = "LLDP_Power_Priority";
        public const string FdIPv6LoadServer = "IPv6_Load_Server";
        public const string FdIPv6LogServer = "IPv6_Log_Server";
        /// <summary>
        /// Constant names drop the underscores but keep any digits, as here and in FdSRTCP80bit;
        /// the string value is the name the database sees.
        /// </summary>
        public const string FdAuthentication802dot1x = "Authentication_802dot1x";
        public const string FdDetectUnifiedCMConnectionFailure = "Detect_Unified_CM_Connection_Failure";
        public const string FdMinimumRingVolume = "Minimum_Ring_Volume";
        public const string FdHeadsetSidetoneLevel = "Headset_Sidetone_Level";
        public const string FdHTTPSServer = "HTTPS_Server";
        public const string FdSwitchPortRemoteConfiguration = "Switch_Port_Remote_Configuration";
        public const string FdSSHAccess = "SSH_Access";
        public const string FdLoginAccess = "Login_Access";
        public const string FdSRTCP80bit = "SRTCP_80bit";
        /// <summary>
        /// The last column, mapped to a string property; a new column needs a constant here, an Fn
        /// method in SchemaName and an attributed property in DTOBasic.
        /// </summary>
        public const string FdCustomerSupportUse = "Customer_Support_Use";
        #endregion
    }

    /// <summary>
    /// Returns the same names as SchemaDef through instance methods. The class has no fields, so
    /// every instance gives identical results and any instance can be used.
    /// </summary>
    public class SchemaName
    {
        #region Commnet
        /// <summary>
        /// Returns the bare table name, without a schema prefix or bracket quoting.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Shows the pattern that every Fn method follows. The method returns the column name
        /// alone, or, when includeTableName is true, the table name, a dot and the column name. For
        /// example, FnGUID() gives "GUID" and FnGUID(true) gives
        /// "CiscoProductSpecificConfigurationLayoutGroup.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // Reads the SchemaDef constant, so this method follows a change to FdGUID
            // automatically; every Fn method below instead holds its own literal copy of the
            // column name.
            var s = SchemaDef.FdGUID;
            // No brackets or quotes are added to either part, so the result is used in SQL exactly
            // as returned.
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// Same rule as FnGUID, but "CiscoPhoneGuid" here is a literal that must be kept equal to
        /// SchemaDef.FdCiscoPhoneGuid by hand.
        /// </summary>
        public string FnCiscoPhoneGuid(bool includeTableName = false)
        {
            var s = "CiscoPhoneGuid";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDisableSpeakerphone(bool includeTableName = false)
        {
            var s = "Disable_Speakerphone";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// The method name keeps the lowercase "and" from its constant's name, while the returned
        /// column name spells it with underscores on both sides.
        /// </summary>
        public string FnDisableSpeakerphoneandHeadset(bool includeTableName = false)
        {
            var s = "Disable_Speakerphone_and_Headset";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnPCPort(bool includeTableName = false)
        {
            // Trace: FnPCPort(true) gives "CiscoProductSpecificConfigurationLayoutGroup.PC_Port";
            // with false the if is skipped and "PC_Port" is returned unchanged.
            var s = "PC_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnSettingsAccess(bool includeTableName = false)
        {
            var s = "Settings_Access";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnGratuitousArp(bool includeTableName = false)
        {
            var s = "Gratuitous_Arp";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnPCVoiceVlanAccess(bool includeTableName = false)
        {
            var s = "PC_Voice_Vlan_Access";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnAutoLineSelect(bool includeTableName = false)
        {
            var s = "Auto_Line_Select";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnWebAccess(bool includeTableName = false)
        {
            var s = "Web_Access";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// Names a column whose property in DTOBasic is a string, so this method offers no hint of
        /// the value's format.
        /// </summary>
        public string FnDaysDisplayNotActive(bool includeTableName = false)
        {
            var s = "Days_Display_Not_Active";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDisplayOnTime(bool includeTableName = false)
        {
            var s = "Display_On_Time";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDisplayOnDuration(bool includeTableName = false)
        {
            var s = "Display_On_Duration";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDisplayIdleTimeout(bool includeTableName = false)
        {
            var s = "Display_Idle_Timeout";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnSpanToPcPort(bool includeTableName = false)
        {
            var s = "Span_To_Pc_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLoggingDisplay(bool includeTableName = false)
        {
            var s = "Logging_Display";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLoadServer(bool includeTableName = false)
        {
            var s = "Load_Server";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// Only the base recording tone column maps to byte?; the three methods after this one name
        /// columns mapped to strings.
        /// </summary>
        public string FnRecordingTone(bool includeTableName = false)
        {
            var s = "Recording_Tone";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnRecordingToneLocalVolume(bool includeTableName = false)
        {
            var s = "Recording_Tone_Local_Volume";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnRecordingToneRemoteVolume(bool includeTableName = false)
        {
            var s = "Recording_Tone_Remote_Volume";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnRecordingToneDuration(bool includeTableName = false)
        {
            var s = "Recording_Tone_Duration";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDisplayOnWhenIncomingCall(bool includeTableName = false)
        {
            var s = "Display_On_When_Incoming_Call";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// The shortest column name; with the prefix it becomes
        /// "CiscoProductSpecificConfigurationLayoutGroup.RTCP".
        /// </summary>
        public string FnRTCP(bool includeTableName = false)
        {
            var s = "RTCP";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnMoreSoftkeyTimer(bool includeTableName = false)
        {
            var s = "More_Softkey_Timer";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnAutoCallSelect(bool includeTableName = false)
        {
            var s = "Auto_Call_Select";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLogServer(bool includeTableName = false)
        {
            var s = "Log_Server";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnAdvertiseG722Codec(bool includeTableName = false)
        {
            var s = "Advertise_G722_Codec";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnWidebandHeadsetUIControl(bool includeTableName = false)
        {
            var s = "Wideband_Headset_UI_Control";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnWidebandHandsetUIControl(bool includeTableName = false)
        {
            var s = "Wideband_Handset_UI_Control";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnWidebandHeadset(bool includeTableName = false)
        {
            var s = "Wideband_Headset";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnWidebandHandset(bool includeTableName = false)
        {
            var s = "Wideband_Handset";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnPeerFirmwareSharing(bool includeTableName = false)
        {
            var s = "Peer_Firmware_Sharing";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// This method and the three after it name switch-port and PC-port pairs of columns, each
        /// mapped to its own byte? property.
        /// </summary>
        public string FnCiscoDiscoveryProtocolSwitchPort(bool includeTableName = false)
        {
            var s = "Cisco_Discovery_Protocol_Switch_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnCiscoDiscoveryProtocolPCPort(bool includeTableName = false)
        {
            var s = "Cisco_Discovery_Protocol_PC_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLinkLayerDiscoveryProtocolSwitchPort(bool includeTableName = false)
        {
            var s = "Link_Layer_Discovery_Protocol_Switch_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLinkLayerDiscoveryProtocolPCPort(bool includeTableName = false)
        {
            var s = "Link_Layer_Discovery_Protocol_PC_Port";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLLDPAssetID(bool includeTableName = false)
        {
            var s = "LLDP_Asset_ID";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLLDPPowerPriority(bool includeTableName = false)
        {
            var s = "LLDP_Power_Priority";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// Returns the IPv6 companion of the Load_Server column; the two columns are separate and
        /// each has its own method.
        /// </summary>
        public string FnIPv6LoadServer(bool includeTableName = false)
        {
            var s = "IPv6_Load_Server";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnIPv6LogServer(bool includeTableName = false)
        {
            var s = "IPv6_Log_Server";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// The literal must keep the exact spelling of the SchemaDef constant's value, digits
        /// included, or queries built from it will name a column that does not match.
        /// </summary>
        public string FnAuthentication802dot1x(bool includeTableName = false)
        {
            var s = "Authentication_802dot1x";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnDetectUnifiedCMConnectionFailure(bool includeTableName = false)
        {
            var s = "Detect_Unified_CM_Connection_Failure";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnMinimumRingVolume(bool includeTableName = false)
        {
            var s = "Minimum_Ring_Volume";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnHeadsetSidetoneLevel(bool includeTableName = false)
        {
            var s = "Headset_Sidetone_Level";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnHTTPSServer(bool includeTableName = false)
        {
            var s = "HTTPS_Server";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnSwitchPortRemoteConfiguration(bool includeTableName = false)
        {
            var s = "Switch_Port_Remote_Configuration";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnSSHAccess(bool includeTableName = false)
        {
            var s = "SSH_Access";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnLoginAccess(bool includeTableName = false)
        {
            var s = "Login_Access";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        public string FnSRTCP80bit(bool includeTableName = false)
        {
            var s = "SRTCP_80bit";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        /// <summary>
        /// The last Fn method; a column added later needs a method of this same shape returning its
        /// literal name.
        /// </summary>
        public string FnCustomerSupportUse(bool includeTableName = false)
        {
            var s = "Customer_Support_Use";
            if (includeTableName == true) s = SchemaDef.TableOrViewName + "." + s;
            return s;
        }
        #endregion

    }

}
#region Define Data Object
namespace Unique.DTO.Table.CiscoProductSpecificConfigurationLayoutGroup
{
    /// <summary>
    /// Represents one table row. Two attribute families describe the same mapping: the
    /// Utilities.DTO.Reflection attributes for the program's reflection code and the Lib.NPoco
    /// attributes for the NPoco mapper, so the table name and key must agree in both. With
    /// ExplicitColumns, NPoco maps only properties that carry its Column attribute, so a new
    /// property without one is skipped by that mapper. Serializable allows runtime serialization,
    /// and every field here is a value type or a string.
    /// </summary>
    [Serializable()]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("CiscoProductSpecificConfigurationLayoutGroup")]
    [Unique.Lib.NPoco.TableName("CiscoProductSpecificConfigurationLayoutGroup")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns()]
    public class DTOBasic : CoreBase.DTO.IDTOBase, CoreBase.DTO.GUIDField
    {
        #region GUIDField Members
        /// <summary>
        /// The primary key, marked for both mappers. Its column name comes from SchemaDef.FdGUID,
        /// unlike the literal strings on the other properties. As a non-nullable Guid, a new
        /// instance holds the type's default until the property is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute()]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        #endregion

        #region Comment
        /// <summary>
        /// Non-nullable like GUID; every property below is either a nullable value type or a
        /// string, so these two are the only properties that can never be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("CiscoPhoneGuid")]
        [Unique.Lib.NPoco.Column("CiscoPhoneGuid")]
        public Guid CiscoPhoneGuid { get; set; }
        /// <summary>
        /// bool? has three states: true, false, or null when no value is present.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Disable_Speakerphone")]
        [Unique.Lib.NPoco.Column("Disable_Speakerphone")]
        public bool? DisableSpeakerphone { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Disable_Speakerphone_and_Headset")]
        [Unique.Lib.NPoco.Column("Disable_Speakerphone_and_Headset")]
        public bool? DisableSpeakerphoneandHeadset { get; set; }
        /// <summary>
        /// byte? holds a number from 0 to 255, or null; this file defines no meaning for particular
        /// numbers.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PC_Port")]
        [Unique.Lib.NPoco.Column("PC_Port")]
        public byte? PCPort { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Settings_Access")]
        [Unique.Lib.NPoco.Column("Settings_Access")]
        public byte? SettingsAccess { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Gratuitous_Arp")]
        [Unique.Lib.NPoco.Column("Gratuitous_Arp")]
        public byte? GratuitousArp { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PC_Voice_Vlan_Access")]
        [Unique.Lib.NPoco.Column("PC_Voice_Vlan_Access")]
        public byte? PCVoiceVlanAccess { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Auto_Line_Select")]
        [Unique.Lib.NPoco.Column("Auto_Line_Select")]
        public byte? AutoLineSelect { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Web_Access")]
        [Unique.Lib.NPoco.Column("Web_Access")]
        public byte? WebAccess { get; set; }
        /// <summary>
        /// Days, times and durations are kept as raw strings, with no validation or conversion in
        /// this class.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Days_Display_Not_Active")]
        [Unique.Lib.NPoco.Column("Days_Display_Not_Active")]
        public string DaysDisplayNotActive { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Display_On_Time")]
        [Unique.Lib.NPoco.Column("Display_On_Time")]
        public string DisplayOnTime { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Display_On_Duration")]
        [Unique.Lib.NPoco.Column("Display_On_Duration")]
        public string DisplayOnDuration { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Display_Idle_Timeout")]
        [Unique.Lib.NPoco.Column("Display_Idle_Timeout")]
        public string DisplayIdleTimeout { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Span_To_Pc_Port")]
        [Unique.Lib.NPoco.Column("Span_To_Pc_Port")]
        public byte? SpanToPcPort { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Logging_Display")]
        [Unique.Lib.NPoco.Column("Logging_Display")]
        public byte? LoggingDisplay { get; set; }
        /// <summary>
        /// Server addresses are held as plain strings; no address format is checked here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Load_Server")]
        [Unique.Lib.NPoco.Column("Load_Server")]
        public string LoadServer { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recording_Tone")]
        [Unique.Lib.NPoco.Column("Recording_Tone")]
        public byte? RecordingTone { get; set; }
        /// <summary>
        /// The volume and duration companions of RecordingTone are strings, not numbers, so a
        /// caller that compares or adds them must parse them first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recording_Tone_Local_Volume")]
        [Unique.Lib.NPoco.Column("Recording_Tone_Local_Volume")]
        public string RecordingToneLocalVolume { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recording_Tone_Remote_Volume")]
        [Unique.Lib.NPoco.Column("Recording_Tone_Remote_Volume")]
        public string RecordingToneRemoteVolume { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Recording_Tone_Duration")]
        [Unique.Lib.NPoco.Column("Recording_Tone_Duration")]
        public string RecordingToneDuration { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Display_On_When_Incoming_Call")]
        [Unique.Lib.NPoco.Column("Display_On_When_Incoming_Call")]
        public byte? DisplayOnWhenIncomingCall { get; set; }
        /// <summary>
        /// Property, column and attribute text are all spelled the same here, unlike most
        /// properties, whose names drop the column's underscores.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RTCP")]
        [Unique.Lib.NPoco.Column("RTCP")]
        public byte? RTCP { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("More_Softkey_Timer")]
        [Unique.Lib.NPoco.Column("More_Softkey_Timer")]
        public string MoreSoftkeyTimer { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Auto_Call_Select")]
        [Unique.Lib.NPoco.Column("Auto_Call_Select")]
        public byte? AutoCallSelect { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Log_Server")]
        [Unique.Lib.NPoco.Column("Log_Server")]
        public string LogServer { get; set; }
        /// <summary>
        /// Like the other byte? properties, null means no value was loaded or set for this column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Advertise_G722_Codec")]
        [Unique.Lib.NPoco.Column("Advertise_G722_Codec")]
        public byte? AdvertiseG722Codec { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Wideband_Headset_UI_Control")]
        [Unique.Lib.NPoco.Column("Wideband_Headset_UI_Control")]
        public byte? WidebandHeadsetUIControl { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Wideband_Handset_UI_Control")]
        [Unique.Lib.NPoco.Column("Wideband_Handset_UI_Control")]
        public byte? WidebandHandsetUIControl { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Wideband_Headset")]
        [Unique.Lib.NPoco.Column("Wideband_Headset")]
        public byte? WidebandHeadset { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Wideband_Handset")]
        [Unique.Lib.NPoco.Column("Wideband_Handset")]
        public byte? WidebandHandset { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Peer_Firmware_Sharing")]
        [Unique.Lib.NPoco.Column("Peer_Firmware_Sharing")]
        public byte? PeerFirmwareSharing { get; set; }
        /// <summary>
        /// The switch-port and PC-port variants of each discovery protocol setting are independent
        /// byte? properties and are not kept consistent with each other here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Cisco_Discovery_Protocol_Switch_Port")]
        [Unique.Lib.NPoco.Column("Cisco_Discovery_Protocol_Switch_Port")]
        public byte? CiscoDiscoveryProtocolSwitchPort { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Cisco_Discovery_Protocol_PC_Port")]
        [Unique.Lib.NPoco.Column("Cisco_Discovery_Protocol_PC_Port")]
        public byte? CiscoDiscoveryProtocolPCPort { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Link_Layer_Discovery_Protocol_Switch_Port")]
        [Unique.Lib.NPoco.Column("Link_Layer_Discovery_Protocol_Switch_Port")]
        public byte? LinkLayerDiscoveryProtocolSwitchPort { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Link_Layer_Discovery_Protocol_PC_Port")]
        [Unique.Lib.NPoco.Column("Link_Layer_Discovery_Protocol_PC_Port")]
        public byte? LinkLayerDiscoveryProtocolPCPort { get; set; }
        /// <summary>
        /// Text, unlike its sibling LLDPPowerPriority, which is a byte?.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LLDP_Asset_ID")]
        [Unique.Lib.NPoco.Column("LLDP_Asset_ID")]
        public string LLDPAssetID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("LLDP_Power_Priority")]
        [Unique.Lib.NPoco.Column("LLDP_Power_Priority")]
        public byte? LLDPPowerPriority { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IPv6_Load_Server")]
        [Unique.Lib.NPoco.Column("IPv6_Load_Server")]
        public string IPv6LoadServer { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("IPv6_Log_Server")]
        [Unique.Lib.NPoco.Column("IPv6_Log_Server")]
        public string IPv6LogServer { get; set; }
        /// <summary>
        /// The attribute arguments carry the real column name; the property name is only the C#
        /// spelling with the underscores removed.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Authentication_802dot1x")]
        [Unique.Lib.NPoco.Column("Authentication_802dot1x")]
        public byte? Authentication802dot1x { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Detect_Unified_CM_Connection_Failure")]
        [Unique.Lib.NPoco.Column("Detect_Unified_CM_Connection_Failure")]
        public byte? DetectUnifiedCMConnectionFailure { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Minimum_Ring_Volume")]
        [Unique.Lib.NPoco.Column("Minimum_Ring_Volume")]
        public byte? MinimumRingVolume { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Headset_Sidetone_Level")]
        [Unique.Lib.NPoco.Column("Headset_Sidetone_Level")]
        public byte? HeadsetSidetoneLevel { get; set; }
        /// <summary>
        /// Stored as a byte? value, not as a server address string like LoadServer and LogServer.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("HTTPS_Server")]
        [Unique.Lib.NPoco.Column("HTTPS_Server")]
        public byte? HTTPSServer { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Port_Remote_Configuration")]
        [Unique.Lib.NPoco.Column("Switch_Port_Remote_Configuration")]
        public byte? SwitchPortRemoteConfiguration { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SSH_Access")]
        [Unique.Lib.NPoco.Column("SSH_Access")]
        public byte? SSHAccess { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Login_Access")]
        [Unique.Lib.NPoco.Column("Login_Access")]
        public byte? LoginAccess { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SRTCP_80bit")]
        [Unique.Lib.NPoco.Column("SRTCP_80bit")]
        public byte? SRTCP80bit { get; set; }
        /// <summary>
        /// The last mapped property, and a string; adding a column means adding a property with
        /// both attributes in the same form.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Support_Use")]
        [Unique.Lib.NPoco.Column("Customer_Support_Use")]
        public string CustomerSupportUse { get; set; }
        #endregion


        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a value type (Guid,
        /// bool?, byte?) or an immutable string, so the copy and the original share no mutable
        /// state, and changing one never affects the other. A mutable reference-typed property
        /// added later would be shared by both copies.
        /// </summary>
        public DTOBasic Copy()
        {
            // MemberwiseClone produces an object of the instance's runtime type, so the cast
            // succeeds, and an instance of a derived class comes back as that derived type.
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
#endregion
