/*
 * Maps one database table of per-template phone settings to C# in two ways: SchemaName supplies
 * the table name and each column name as strings, and DTOBasic is the row object whose properties
 * carry those same names in mapping attributes. Every SchemaName method returns a fixed literal,
 * and DTOBasic attaches each literal twice, once through the imported Column attribute and once
 * through Unique.Lib.NPoco.Column. So a column rename has to change the SchemaName method, both
 * attributes on the property, and the database together, or the two will drift apart. Neither
 * class holds shared state. The only logic is the optional table-name prefix and DTOBasic.Copy.
 */
namespace Unique.DTO.Table.StandardSetTemplateCiscoPhoneProductSpecificConfiguration
{
	using System;
	using System.ComponentModel.DataAnnotations;
	using Unique.Utilities.DTO.Reflection;
	using Unique.CoreBase.DTO;

	/// <summary>
	/// Has no fields and no constructor logic, so any instance gives the same answers and callers
	/// can create one wherever they need column names. Method names drop the underscores of the
	/// column names, and a name in a query only matches the mapped properties if it is taken from
	/// here rather than typed by hand.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// Returns the same literal used by the TableName and TableOrView attributes on DTOBasic.
		/// The Fn methods below repeat that literal themselves and do not call this method.
		/// </summary>
		public string TableOrViewName()
		{
			return "StandardSetTemplateCiscoPhoneProductSpecificConfiguration";
		}
		/// <summary>
		/// Every Fn method follows this pattern. With the default false it returns the bare column,
		/// "GUID". With true it prepends the table literal and a dot, giving
		/// "StandardSetTemplateCiscoPhoneProductSpecificConfiguration.GUID". No brackets or quotes
		/// are added, so callers that need quoted identifiers must add them.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			// GUID is the column named in the PrimaryKey attributes on DTOBasic.
			string retVal = "GUID";
			// The prefix is a hard-coded literal in each method, so renaming the table means
			// editing every method in this class as well as TableOrViewName.
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// Named like a link to a parent template row, and maps to a non-nullable Guid property.
		/// Nothing shown here enforces that the referenced row exists.
		/// </summary>
		public string FnStandardSetTemplateCiscoPhoneGUID(bool includeTableName = false)
		{
			string retVal = "StandardSetTemplateCiscoPhoneGUID";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// The column name keeps underscores ("Disable_Speakerphone") while the method and property
		/// use the joined form DisableSpeakerphone. Passing the property name to SQL instead of
		/// this string would not match the column.
		/// </summary>
		public string FnDisableSpeakerphone(bool includeTableName = false)
		{
			string retVal = "Disable_Speakerphone";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// The lowercase "and" in the column name is copied as-is into the method and property
		/// names (DisableSpeakerphoneandHeadset).
		/// </summary>
		public string FnDisableSpeakerphoneandHeadset(bool includeTableName = false)
		{
			string retVal = "Disable_Speakerphone_and_Headset";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// "PC_Port" keeps the uppercase PC, while the method is FnPCPort. For true the result is
		/// "StandardSetTemplateCiscoPhoneProductSpecificConfiguration.PC_Port".
		/// </summary>
		public string FnPCPort(bool includeTableName = false)
		{
			string retVal = "PC_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnSettingsAccess(bool includeTableName = false)
		{
			string retVal = "Settings_Access";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnGratuitousArp(bool includeTableName = false)
		{
			string retVal = "Gratuitous_Arp";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnPCVoiceVlanAccess(bool includeTableName = false)
		{
			string retVal = "PC_Voice_Vlan_Access";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnAutoLineSelect(bool includeTableName = false)
		{
			string retVal = "Auto_Line_Select";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnWebAccess(bool includeTableName = false)
		{
			string retVal = "Web_Access";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// This and the three Display_* methods after it name columns that DTOBasic stores as
		/// strings, not numbers, so comparisons in queries built with them are text comparisons.
		/// </summary>
		public string FnDaysDisplayNotActive(bool includeTableName = false)
		{
			string retVal = "Days_Display_Not_Active";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnDisplayOnTime(bool includeTableName = false)
		{
			string retVal = "Display_On_Time";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnDisplayOnDuration(bool includeTableName = false)
		{
			string retVal = "Display_On_Duration";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnDisplayIdleTimeout(bool includeTableName = false)
		{
			string retVal = "Display_Idle_Timeout";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// "Span_To_Pc_Port" uses mixed-case "Pc", unlike "PC_Port" above. Column names must be
		/// copied exactly, not normalised.
		/// </summary>
		public string FnSpanToPcPort(bool includeTableName = false)
		{
			string retVal = "Span_To_Pc_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLoggingDisplay(bool includeTableName = false)
		{
			string retVal = "Logging_Display";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLoadServer(bool includeTableName = false)
		{
			string retVal = "Load_Server";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnRecordingTone(bool includeTableName = false)
		{
			string retVal = "Recording_Tone";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnRecordingToneLocalVolume(bool includeTableName = false)
		{
			string retVal = "Recording_Tone_Local_Volume";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnRecordingToneRemoteVolume(bool includeTableName = false)
		{
			string retVal = "Recording_Tone_Remote_Volume";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnRecordingToneDuration(bool includeTableName = false)
		{
			string retVal = "Recording_Tone_Duration";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnDisplayOnWhenIncomingCall(bool includeTableName = false)
		{
			string retVal = "Display_On_When_Incoming_Call";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// One of the few columns whose name has no underscores, so the bare result "RTCP" equals
		/// the method suffix and the property name.
		/// </summary>
		public string FnRTCP(bool includeTableName = false)
		{
			string retVal = "RTCP";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnMoreSoftkeyTimer(bool includeTableName = false)
		{
			string retVal = "More_Softkey_Timer";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnAutoCallSelect(bool includeTableName = false)
		{
			string retVal = "Auto_Call_Select";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLogServer(bool includeTableName = false)
		{
			string retVal = "Log_Server";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// The digits in "Advertise_G722_Codec" are part of the column name and are kept in the
		/// method name too.
		/// </summary>
		public string FnAdvertiseG722Codec(bool includeTableName = false)
		{
			string retVal = "Advertise_G722_Codec";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnWidebandHeadsetUIControl(bool includeTableName = false)
		{
			string retVal = "Wideband_Headset_UI_Control";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnWidebandHandsetUIControl(bool includeTableName = false)
		{
			string retVal = "Wideband_Handset_UI_Control";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnWidebandHeadset(bool includeTableName = false)
		{
			string retVal = "Wideband_Headset";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnWidebandHandset(bool includeTableName = false)
		{
			string retVal = "Wideband_Handset";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnPeerFirmwareSharing(bool includeTableName = false)
		{
			string retVal = "Peer_Firmware_Sharing";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// Starts a run of four discovery-protocol columns, each with a Switch_Port and PC_Port
		/// variant. They are distinct columns and DTOBasic maps each to its own byte? property.
		/// </summary>
		public string FnCiscoDiscoveryProtocolSwitchPort(bool includeTableName = false)
		{
			string retVal = "Cisco_Discovery_Protocol_Switch_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnCiscoDiscoveryProtocolPCPort(bool includeTableName = false)
		{
			string retVal = "Cisco_Discovery_Protocol_PC_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLinkLayerDiscoveryProtocolSwitchPort(bool includeTableName = false)
		{
			string retVal = "Link_Layer_Discovery_Protocol_Switch_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLinkLayerDiscoveryProtocolPCPort(bool includeTableName = false)
		{
			string retVal = "Link_Layer_Discovery_Protocol_PC_Port";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLLDPAssetID(bool includeTableName = false)
		{
			string retVal = "LLDP_Asset_ID";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLLDPPowerPriority(bool includeTableName = false)
		{
			string retVal = "LLDP_Power_Priority";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnIPv6LoadServer(bool includeTableName = false)
		{
			string retVal = "IPv6_Load_Server";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnIPv6LogServer(bool includeTableName = false)
		{
			string retVal = "IPv6_Log_Server";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// The column text is literally "Authentication_802dot1x", with "dot" spelled out and no
		/// period. A period inside the name would clash with the table-dot-column form produced
		/// when includeTableName is true.
		/// </summary>
		public string FnAuthentication802dot1x(bool includeTableName = false)
		{
			string retVal = "Authentication_802dot1x";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnDetectUnifiedCMConnectionFailure(bool includeTableName = false)
		{
			string retVal = "Detect_Unified_CM_Connection_Failure";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnMinimumRingVolume(bool includeTableName = false)
		{
			string retVal = "Minimum_Ring_Volume";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnHeadsetSidetoneLevel(bool includeTableName = false)
		{
			string retVal = "Headset_Sidetone_Level";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnHTTPSServer(bool includeTableName = false)
		{
			string retVal = "HTTPS_Server";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnSwitchPortRemoteConfiguration(bool includeTableName = false)
		{
			string retVal = "Switch_Port_Remote_Configuration";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnSSHAccess(bool includeTableName = false)
		{
			string retVal = "SSH_Access";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		public string FnLoginAccess(bool includeTableName = false)
		{
			string retVal = "Login_Access";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// "SRTCP_80bit" begins with letters, while the property drops the underscore to give
		/// SRTCP80bit.
		/// </summary>
		public string FnSRTCP80bit(bool includeTableName = false)
		{
			string retVal = "SRTCP_80bit";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
		/// <summary>
		/// Last column in both lists. Each column here has a matching property in DTOBasic in the
		/// same order, and new columns should be added to both classes in step.
		/// </summary>
		public string FnCustomerSupportUse(bool includeTableName = false)
		{
			string retVal = "Customer_Support_Use";
			if (includeTableName)
				retVal = "StandardSetTemplateCiscoPhoneProductSpecificConfiguration" + "." + retVal;
			return retVal;
		}
	}
	/// <summary>
	/// TableName and the class-level PrimaryKey("GUID") tell the Unique.Lib.NPoco mapper which
	/// table and key to use. ExplicitColumns makes that mapper consider only properties that carry
	/// its own Column attribute, so a property without Unique.Lib.NPoco.Column is ignored on reads
	/// and writes. Serializable lets formatter-based serialization include every auto-property
	/// backing field. TableOrView repeats the table name for the imported attribute set.
	/// </summary>
	[Unique.Lib.NPoco.TableName("StandardSetTemplateCiscoPhoneProductSpecificConfiguration")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	[Serializable()]
	[TableOrView("StandardSetTemplateCiscoPhoneProductSpecificConfiguration")]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// The key is declared twice, by the class-level Unique.Lib.NPoco.PrimaryKey("GUID") and by
		/// this property-level PrimaryKey. Both must name the same column as SchemaName.FnGUID.
		/// </summary>
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID {get; set;}
		/// <summary>
		/// Non-nullable, unlike almost every setting below, so a row object always carries a value
		/// for this link.
		/// </summary>
		[Column("StandardSetTemplateCiscoPhoneGUID")]
		[Unique.Lib.NPoco.Column("StandardSetTemplateCiscoPhoneGUID")]
		public System.Guid StandardSetTemplateCiscoPhoneGUID {get; set;}
		/// <summary>
		/// bool? has three states. Null (no value stored) is distinct from false, so code that
		/// reads this must not treat a missing value as "not disabled" unless that is intended.
		/// </summary>
		[Column("Disable_Speakerphone")]
		[Unique.Lib.NPoco.Column("Disable_Speakerphone")]
		public bool? DisableSpeakerphone {get; set;}
		[Column("Disable_Speakerphone_and_Headset")]
		[Unique.Lib.NPoco.Column("Disable_Speakerphone_and_Headset")]
		public bool? DisableSpeakerphoneandHeadset {get; set;}
		/// <summary>
		/// byte? holds 0 to 255 or null. What each number means is not defined here, so values
		/// written must match whatever the consumers of this table expect. The same holds for every
		/// byte? property below.
		/// </summary>
		[Column("PC_Port")]
		[Unique.Lib.NPoco.Column("PC_Port")]
		public byte? PCPort {get; set;}
		[Column("Settings_Access")]
		[Unique.Lib.NPoco.Column("Settings_Access")]
		public byte? SettingsAccess {get; set;}
		[Column("Gratuitous_Arp")]
		[Unique.Lib.NPoco.Column("Gratuitous_Arp")]
		public byte? GratuitousArp {get; set;}
		[Column("PC_Voice_Vlan_Access")]
		[Unique.Lib.NPoco.Column("PC_Voice_Vlan_Access")]
		public byte? PCVoiceVlanAccess {get; set;}
		[Column("Auto_Line_Select")]
		[Unique.Lib.NPoco.Column("Auto_Line_Select")]
		public byte? AutoLineSelect {get; set;}
		[Column("Web_Access")]
		[Unique.Lib.NPoco.Column("Web_Access")]
		public byte? WebAccess {get; set;}
		/// <summary>
		/// Stored as free text with no length or format attributes, so this class does no
		/// validation. Any checking has to happen before save or in the database.
		/// </summary>
		[Column("Days_Display_Not_Active")]
		[Unique.Lib.NPoco.Column("Days_Display_Not_Active")]
		public string DaysDisplayNotActive {get; set;}
		[Column("Display_On_Time")]
		[Unique.Lib.NPoco.Column("Display_On_Time")]
		public string DisplayOnTime {get; set;}
		[Column("Display_On_Duration")]
		[Unique.Lib.NPoco.Column("Display_On_Duration")]
		public string DisplayOnDuration {get; set;}
		[Column("Display_Idle_Timeout")]
		[Unique.Lib.NPoco.Column("Display_Idle_Timeout")]
		public string DisplayIdleTimeout {get; set;}
		[Column("Span_To_Pc_Port")]
		[Unique.Lib.NPoco.Column("Span_To_Pc_Port")]
		public byte? SpanToPcPort {get; set;}
		[Column("Logging_Display")]
		[Unique.Lib.NPoco.Column("Logging_Display")]
		public byte? LoggingDisplay {get; set;}
		/// <summary>
		/// Server fields such as this one, LogServer and the IPv6 variants are plain strings.
		/// Nothing here parses them as addresses.
		/// </summary>
		[Column("Load_Server")]
		[Unique.Lib.NPoco.Column("Load_Server")]
		public string LoadServer {get; set;}
		[Column("Recording_Tone")]
		[Unique.Lib.NPoco.Column("Recording_Tone")]
		public byte? RecordingTone {get; set;}
		/// <summary>
		/// The recording-tone volume and duration settings are strings, while RecordingTone itself
		/// is a byte?. A change to one type does not change the others.
		/// </summary>
		[Column("Recording_Tone_Local_Volume")]
		[Unique.Lib.NPoco.Column("Recording_Tone_Local_Volume")]
		public string RecordingToneLocalVolume {get; set;}
		[Column("Recording_Tone_Remote_Volume")]
		[Unique.Lib.NPoco.Column("Recording_Tone_Remote_Volume")]
		public string RecordingToneRemoteVolume {get; set;}
		[Column("Recording_Tone_Duration")]
		[Unique.Lib.NPoco.Column("Recording_Tone_Duration")]
		public string RecordingToneDuration {get; set;}
		[Column("Display_On_When_Incoming_Call")]
		[Unique.Lib.NPoco.Column("Display_On_When_Incoming_Call")]
		public byte? DisplayOnWhenIncomingCall {get; set;}
		/// <summary>
		/// Property, column and SchemaName suffix are all "RTCP", the one case where the three
		/// names are identical.
		/// </summary>
		[Column("RTCP")]
		[Unique.Lib.NPoco.Column("RTCP")]
		public byte? RTCP {get; set;}
		[Column("More_Softkey_Timer")]
		[Unique.Lib.NPoco.Column("More_Softkey_Timer")]
		public string MoreSoftkeyTimer {get; set;}
		[Column("Auto_Call_Select")]
		[Unique.Lib.NPoco.Column("Auto_Call_Select")]
		public byte? AutoCallSelect {get; set;}
		[Column("Log_Server")]
		[Unique.Lib.NPoco.Column("Log_Server")]
		public string LogServer {get; set;}
		[Column("Advertise_G722_Codec")]
		[Unique.Lib.NPoco.Column("Advertise_G722_Codec")]
		public byte? AdvertiseG722Codec {get; set;}
		[Column("Wideband_Headset_UI_Control")]
		[Unique.Lib.NPoco.Column("Wideband_Headset_UI_Control")]
		public byte? WidebandHeadsetUIControl {get; set;}
		[Column("Wideband_Handset_UI_Control")]
		[Unique.Lib.NPoco.Column("Wideband_Handset_UI_Control")]
		public byte? WidebandHandsetUIControl {get; set;}
		[Column("Wideband_Headset")]
		[Unique.Lib.NPoco.Column("Wideband_Headset")]
		public byte? WidebandHeadset {get; set;}
		[Column("Wideband_Handset")]
		[Unique.Lib.NPoco.Column("Wideband_Handset")]
		public byte? WidebandHandset {get; set;}
		[Column("Peer_Firmware_Sharing")]
		[Unique.Lib.NPoco.Column("Peer_Firmware_Sharing")]
		public byte? PeerFirmwareSharing {get; set;}
		[Column("Cisco_Discovery_Protocol_Switch_Port")]
		[Unique.Lib.NPoco.Column("Cisco_Discovery_Protocol_Switch_Port")]
		public byte? CiscoDiscoveryProtocolSwitchPort {get; set;}
		[Column("Cisco_Discovery_Protocol_PC_Port")]
		[Unique.Lib.NPoco.Column("Cisco_Discovery_Protocol_PC_Port")]
		public byte? CiscoDiscoveryProtocolPCPort {get; set;}
		[Column("Link_Layer_Discovery_Protocol_Switch_Port")]
		[Unique.Lib.NPoco.Column("Link_Layer_Discovery_Protocol_Switch_Port")]
		public byte? LinkLayerDiscoveryProtocolSwitchPort {get; set;}
		[Column("Link_Layer_Discovery_Protocol_PC_Port")]
		[Unique.Lib.NPoco.Column("Link_Layer_Discovery_Protocol_PC_Port")]
		public byte? LinkLayerDiscoveryProtocolPCPort {get; set;}
		/// <summary>
		/// The only LLDP setting held as text. LLDPPowerPriority just below is numeric.
		/// </summary>
		[Column("LLDP_Asset_ID")]
		[Unique.Lib.NPoco.Column("LLDP_Asset_ID")]
		public string LLDPAssetID {get; set;}
		[Column("LLDP_Power_Priority")]
		[Unique.Lib.NPoco.Column("LLDP_Power_Priority")]
		public byte? LLDPPowerPriority {get; set;}
		[Column("IPv6_Load_Server")]
		[Unique.Lib.NPoco.Column("IPv6_Load_Server")]
		public string IPv6LoadServer {get; set;}
		[Column("IPv6_Log_Server")]
		[Unique.Lib.NPoco.Column("IPv6_Log_Server")]
		public string IPv6LogServer {get; set;}
		/// <summary>
		/// Property name Authentication802dot1x joins the column text "Authentication_802dot1x" by
		/// dropping the underscore, the same rule used for every column here.
		/// </summary>
		[Column("Authentication_802dot1x")]
		[Unique.Lib.NPoco.Column("Authentication_802dot1x")]
		public byte? Authentication802dot1x {get; set;}
		[Column("Detect_Unified_CM_Connection_Failure")]
		[Unique.Lib.NPoco.Column("Detect_Unified_CM_Connection_Failure")]
		public byte? DetectUnifiedCMConnectionFailure {get; set;}
		[Column("Minimum_Ring_Volume")]
		[Unique.Lib.NPoco.Column("Minimum_Ring_Volume")]
		public byte? MinimumRingVolume {get; set;}
		[Column("Headset_Sidetone_Level")]
		[Unique.Lib.NPoco.Column("Headset_Sidetone_Level")]
		public byte? HeadsetSidetoneLevel {get; set;}
		[Column("HTTPS_Server")]
		[Unique.Lib.NPoco.Column("HTTPS_Server")]
		public byte? HTTPSServer {get; set;}
		[Column("Switch_Port_Remote_Configuration")]
		[Unique.Lib.NPoco.Column("Switch_Port_Remote_Configuration")]
		public byte? SwitchPortRemoteConfiguration {get; set;}
		[Column("SSH_Access")]
		[Unique.Lib.NPoco.Column("SSH_Access")]
		public byte? SSHAccess {get; set;}
		[Column("Login_Access")]
		[Unique.Lib.NPoco.Column("Login_Access")]
		public byte? LoginAccess {get; set;}
		[Column("SRTCP_80bit")]
		[Unique.Lib.NPoco.Column("SRTCP_80bit")]
		public byte? SRTCP80bit {get; set;}
		/// <summary>
		/// A string like the other free-text settings, and the last mapped column. A new column
		/// needs both Column attributes or it will not map.
		/// </summary>
		[Column("Customer_Support_Use")]
		[Unique.Lib.NPoco.Column("Customer_Support_Use")]
		public string CustomerSupportUse {get; set;}
		/// <summary>
		/// MemberwiseClone makes a shallow copy of every backing field. All fields here are value
		/// types (Guid, bool?, byte?) or immutable strings, so setting a property on the copy
		/// leaves the original unchanged. If a mutable reference-type property is added later, the
		/// copy and the original would share that object.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone keeps the runtime type, so the cast succeeds. For a subclass
			// instance it returns a subclass copy typed as DTOBasic.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
