#region Using 
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
#endregion

namespace Unique.DTO.View.ConfSetSyncPrimaryAppExisting
{
	#region DTO
	// One row of the ConfSetSyncPrimaryAppExisting view. After the first five columns, every
	// column comes as a pair: a plain column followed by the same name with _CAIRS appended, with
	// both members declared next to each other and given the same CLR type. Keep both the order
	// and the matching types when adding a column, so that code reading a pair side by side never
	// needs a conversion. Because of ExplicitColumns, NPoco maps only members that carry its
	// Column attribute, and a property added without one is neither filled on read nor written.
	// The view name appears in both TableName and TableOrViewAttribute, so a rename must change
	// both. Under Serializable, binary serialization writes the compiler-generated backing fields
	// of the auto-properties, and those field names follow the property names. Renaming or
	// removing a property therefore breaks reading data that was serialized before the change.
	[Serializable()]
	[TableName("ConfSetSyncPrimaryAppExisting")]
	[ExplicitColumns()]
	[TableOrViewAttribute("ConfSetSyncPrimaryAppExisting")]
	#endregion
	public class DTOBasic: IDTOBase, GUIDField
	{
		#region Variables
		#region GUID: uniqueidentifier
		/// <summary>
		/// Each property names its column twice, once per attribute, in identical spelling, so a
		/// renamed view column needs both strings changed. Property names drop the underscores of
		/// the column names; for example, Set_Misc_1_CAIRS becomes SetMisc1CAIRS. The property name
		/// therefore cannot stand in for the column name wherever a column is looked up by name.
		/// GUID is not nullable, so a freshly constructed instance holds Guid.Empty here until it
		/// is assigned.
		/// </summary>
		[Column("GUID")]
		[ColumnAttribute("GUID")]
		public System.Guid GUID { get; set; }
		#endregion
		#region SyncProjectGUID: uniqueidentifier
		/// <summary>
		/// Not nullable, unlike every paired member below. An unset value is Guid.Empty rather than
		/// null, and only a check against Guid.Empty can detect it.
		/// </summary>
		[Column("SyncProjectGUID")]
		[ColumnAttribute("SyncProjectGUID")]
		public System.Guid SyncProjectGUID { get; set; }
		#endregion
		#region Processing_State: tinyint
		/// <summary>
		/// tinyint maps to byte, which holds 0 through 255. Because the member is not nullable, a
		/// new instance starts at 0, and that start value cannot be told apart from a stored 0.
		/// </summary>
		[Column("Processing_State")]
		[ColumnAttribute("Processing_State")]
		public System.Byte ProcessingState { get; set; }
		#endregion
		#region Record_State: tinyint
		/// <summary>
		/// Same type and range as ProcessingState. Storing an int here needs an explicit cast. In
		/// an unchecked context, (byte)256 wraps to 0 and (byte)300 becomes 44; in a checked
		/// context, the same casts throw OverflowException.
		/// </summary>
		[Column("Record_State")]
		[ColumnAttribute("Record_State")]
		public System.Byte RecordState { get; set; }
		#endregion
		#region Status: text
		/// <summary>
		/// Status has no _CAIRS counterpart and may be null.
		/// </summary>
		[Column("Status")]
		[ColumnAttribute("Status")]
		public System.String Status { get; set; }
		#endregion
		#region SetMainGUID: uniqueidentifier
		/// <summary>
		/// This is the first pair. For the Nullable&lt;Guid&gt; pairs, null means the column was
		/// NULL. Comparing two members with == never throws: null equals null, and null against any
		/// value, including Guid.Empty, is unequal. Reading .Value while HasValue is false throws
		/// InvalidOperationException.
		/// </summary>
		[Column("SetMainGUID")]
		[ColumnAttribute("SetMainGUID")]
		public System.Nullable<System.Guid> SetMainGUID { get; set; }
		#endregion
		#region SetMainGUID_CAIRS: uniqueidentifier
		/// <summary>
		/// The _CAIRS member always directly follows its plain counterpart and has the same type.
		/// Here both are nullable Guids.
		/// </summary>
		[Column("SetMainGUID_CAIRS")]
		[ColumnAttribute("SetMainGUID_CAIRS")]
		public System.Nullable<System.Guid> SetMainGUIDCAIRS { get; set; }
		#endregion
		#region SiteGUID: uniqueidentifier
		[Column("SiteGUID")]
		[ColumnAttribute("SiteGUID")]
		public System.Nullable<System.Guid> SiteGUID { get; set; }
		#endregion
		#region SiteGUID_CAIRS: uniqueidentifier
		[Column("SiteGUID_CAIRS")]
		[ColumnAttribute("SiteGUID_CAIRS")]
		public System.Nullable<System.Guid> SiteGUIDCAIRS { get; set; }
		#endregion
		#region Set_Device_Identifier: text
		/// <summary>
		/// For the string pairs, null and the empty string are different values under == and
		/// string.Equals. A NULL on one side and an empty string on the other therefore compare
		/// unequal. The default comparison is also ordinal and case-sensitive, so values differing
		/// only in letter case are unequal.
		/// </summary>
		[Column("Set_Device_Identifier")]
		[ColumnAttribute("Set_Device_Identifier")]
		public System.String SetDeviceIdentifier { get; set; }
		#endregion
		#region Set_Device_Identifier_CAIRS: text
		[Column("Set_Device_Identifier_CAIRS")]
		[ColumnAttribute("Set_Device_Identifier_CAIRS")]
		public System.String SetDeviceIdentifierCAIRS { get; set; }
		#endregion
		#region SwitchGUID: uniqueidentifier
		[Column("SwitchGUID")]
		[ColumnAttribute("SwitchGUID")]
		public System.Nullable<System.Guid> SwitchGUID { get; set; }
		#endregion
		#region SwitchGUID_CAIRS: uniqueidentifier
		[Column("SwitchGUID_CAIRS")]
		[ColumnAttribute("SwitchGUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchGUIDCAIRS { get; set; }
		#endregion
		#region OrganizationGUID: uniqueidentifier
		[Column("OrganizationGUID")]
		[ColumnAttribute("OrganizationGUID")]
		public System.Nullable<System.Guid> OrganizationGUID { get; set; }
		#endregion
		#region OrganizationGUID_CAIRS: uniqueidentifier
		[Column("OrganizationGUID_CAIRS")]
		[ColumnAttribute("OrganizationGUID_CAIRS")]
		public System.Nullable<System.Guid> OrganizationGUIDCAIRS { get; set; }
		#endregion
		#region SubscriberGUID: uniqueidentifier
		[Column("SubscriberGUID")]
		[ColumnAttribute("SubscriberGUID")]
		public System.Nullable<System.Guid> SubscriberGUID { get; set; }
		#endregion
		#region SubscriberGUID_CAIRS: uniqueidentifier
		[Column("SubscriberGUID_CAIRS")]
		[ColumnAttribute("SubscriberGUID_CAIRS")]
		public System.Nullable<System.Guid> SubscriberGUIDCAIRS { get; set; }
		#endregion
		#region TCOGuid: uniqueidentifier
		[Column("TCOGuid")]
		[ColumnAttribute("TCOGuid")]
		public System.Nullable<System.Guid> TCOGuid { get; set; }
		#endregion
		#region TCOGuid_CAIRS: uniqueidentifier
		[Column("TCOGuid_CAIRS")]
		[ColumnAttribute("TCOGuid_CAIRS")]
		public System.Nullable<System.Guid> TCOGuidCAIRS { get; set; }
		#endregion
		#region SetTemplateGUID: uniqueidentifier
		[Column("SetTemplateGUID")]
		[ColumnAttribute("SetTemplateGUID")]
		public System.Nullable<System.Guid> SetTemplateGUID { get; set; }
		#endregion
		#region SetTemplateGUID_CAIRS: uniqueidentifier
		[Column("SetTemplateGUID_CAIRS")]
		[ColumnAttribute("SetTemplateGUID_CAIRS")]
		public System.Nullable<System.Guid> SetTemplateGUIDCAIRS { get; set; }
		#endregion
		#region SetTypeGUID: uniqueidentifier
		[Column("SetTypeGUID")]
		[ColumnAttribute("SetTypeGUID")]
		public System.Nullable<System.Guid> SetTypeGUID { get; set; }
		#endregion
		#region SetTypeGUID_CAIRS: uniqueidentifier
		[Column("SetTypeGUID_CAIRS")]
		[ColumnAttribute("SetTypeGUID_CAIRS")]
		public System.Nullable<System.Guid> SetTypeGUIDCAIRS { get; set; }
		#endregion
		#region PortGUID: uniqueidentifier
		[Column("PortGUID")]
		[ColumnAttribute("PortGUID")]
		public System.Nullable<System.Guid> PortGUID { get; set; }
		#endregion
		#region PortGUID_CAIRS: uniqueidentifier
		[Column("PortGUID_CAIRS")]
		[ColumnAttribute("PortGUID_CAIRS")]
		public System.Nullable<System.Guid> PortGUIDCAIRS { get; set; }
		#endregion
		#region PortDescription: text
		[Column("PortDescription")]
		[ColumnAttribute("PortDescription")]
		public System.String PortDescription { get; set; }
		#endregion
		#region PortDescription_CAIRS: text
		[Column("PortDescription_CAIRS")]
		[ColumnAttribute("PortDescription_CAIRS")]
		public System.String PortDescriptionCAIRS { get; set; }
		#endregion
		#region FeatureKeyMapGUID: uniqueidentifier
		[Column("FeatureKeyMapGUID")]
		[ColumnAttribute("FeatureKeyMapGUID")]
		public System.Nullable<System.Guid> FeatureKeyMapGUID { get; set; }
		#endregion
		#region FeatureKeyMapGUID_CAIRS: uniqueidentifier
		[Column("FeatureKeyMapGUID_CAIRS")]
		[ColumnAttribute("FeatureKeyMapGUID_CAIRS")]
		public System.Nullable<System.Guid> FeatureKeyMapGUIDCAIRS { get; set; }
		#endregion
		#region Trouble_Restoration_Priority: text
		[Column("Trouble_Restoration_Priority")]
		[ColumnAttribute("Trouble_Restoration_Priority")]
		public System.String TroubleRestorationPriority { get; set; }
		#endregion
		#region Trouble_Restoration_Priority_CAIRS: text
		[Column("Trouble_Restoration_Priority_CAIRS")]
		[ColumnAttribute("Trouble_Restoration_Priority_CAIRS")]
		public System.String TroubleRestorationPriorityCAIRS { get; set; }
		#endregion
		#region IP_Address: text
		/// <summary>
		/// IP and MAC addresses are held as text with no parsing. Any comparison is textual, so two
		/// spellings of the same address, such as differing letter case in hex digits or different
		/// separators, compare unequal.
		/// </summary>
		[Column("IP_Address")]
		[ColumnAttribute("IP_Address")]
		public System.String IPAddress { get; set; }
		#endregion
		#region IP_Address_CAIRS: text
		[Column("IP_Address_CAIRS")]
		[ColumnAttribute("IP_Address_CAIRS")]
		public System.String IPAddressCAIRS { get; set; }
		#endregion
		#region MAC_Address: text
		[Column("MAC_Address")]
		[ColumnAttribute("MAC_Address")]
		public System.String MACAddress { get; set; }
		#endregion
		#region MAC_Address_CAIRS: text
		[Column("MAC_Address_CAIRS")]
		[ColumnAttribute("MAC_Address_CAIRS")]
		public System.String MACAddressCAIRS { get; set; }
		#endregion
		#region Set_Misc_1: text
		/// <summary>
		/// Set_Misc runs from 1 through 20 without gaps, and each number has its own _CAIRS twin.
		/// The property name is the column name with underscores removed and the number kept in
		/// place.
		/// </summary>
		[Column("Set_Misc_1")]
		[ColumnAttribute("Set_Misc_1")]
		public System.String SetMisc1 { get; set; }
		#endregion
		#region Set_Misc_1_CAIRS: text
		[Column("Set_Misc_1_CAIRS")]
		[ColumnAttribute("Set_Misc_1_CAIRS")]
		public System.String SetMisc1CAIRS { get; set; }
		#endregion
		#region Set_Misc_2: text
		[Column("Set_Misc_2")]
		[ColumnAttribute("Set_Misc_2")]
		public System.String SetMisc2 { get; set; }
		#endregion
		#region Set_Misc_2_CAIRS: text
		[Column("Set_Misc_2_CAIRS")]
		[ColumnAttribute("Set_Misc_2_CAIRS")]
		public System.String SetMisc2CAIRS { get; set; }
		#endregion
		#region Set_Misc_3: text
		[Column("Set_Misc_3")]
		[ColumnAttribute("Set_Misc_3")]
		public System.String SetMisc3 { get; set; }
		#endregion
		#region Set_Misc_3_CAIRS: text
		[Column("Set_Misc_3_CAIRS")]
		[ColumnAttribute("Set_Misc_3_CAIRS")]
		public System.String SetMisc3CAIRS { get; set; }
		#endregion
		#region Set_Misc_4: text
		[Column("Set_Misc_4")]
		[ColumnAttribute("Set_Misc_4")]
		public System.String SetMisc4 { get; set; }
		#endregion
		#region Set_Misc_4_CAIRS: text
		[Column("Set_Misc_4_CAIRS")]
		[ColumnAttribute("Set_Misc_4_CAIRS")]
		public System.String SetMisc4CAIRS { get; set; }
		#endregion
		#region Set_Misc_5: text
		[Column("Set_Misc_5")]
		[ColumnAttribute("Set_Misc_5")]
		public System.String SetMisc5 { get; set; }
		#endregion
		#region Set_Misc_5_CAIRS: text
		[Column("Set_Misc_5_CAIRS")]
		[ColumnAttribute("Set_Misc_5_CAIRS")]
		public System.String SetMisc5CAIRS { get; set; }
		#endregion
		#region Set_Misc_6: text
		[Column("Set_Misc_6")]
		[ColumnAttribute("Set_Misc_6")]
		public System.String SetMisc6 { get; set; }
		#endregion
		#region Set_Misc_6_CAIRS: text
		[Column("Set_Misc_6_CAIRS")]
		[ColumnAttribute("Set_Misc_6_CAIRS")]
		public System.String SetMisc6CAIRS { get; set; }
		#endregion
		#region Set_Misc_7: text
		[Column("Set_Misc_7")]
		[ColumnAttribute("Set_Misc_7")]
		public System.String SetMisc7 { get; set; }
		#endregion
		#region Set_Misc_7_CAIRS: text
		[Column("Set_Misc_7_CAIRS")]
		[ColumnAttribute("Set_Misc_7_CAIRS")]
		public System.String SetMisc7CAIRS { get; set; }
		#endregion
		#region Set_Misc_8: text
		[Column("Set_Misc_8")]
		[ColumnAttribute("Set_Misc_8")]
		public System.String SetMisc8 { get; set; }
		#endregion
		#region Set_Misc_8_CAIRS: text
		[Column("Set_Misc_8_CAIRS")]
		[ColumnAttribute("Set_Misc_8_CAIRS")]
		public System.String SetMisc8CAIRS { get; set; }
		#endregion
		#region Set_Misc_9: text
		[Column("Set_Misc_9")]
		[ColumnAttribute("Set_Misc_9")]
		public System.String SetMisc9 { get; set; }
		#endregion
		#region Set_Misc_9_CAIRS: text
		[Column("Set_Misc_9_CAIRS")]
		[ColumnAttribute("Set_Misc_9_CAIRS")]
		public System.String SetMisc9CAIRS { get; set; }
		#endregion
		#region Set_Misc_10: text
		[Column("Set_Misc_10")]
		[ColumnAttribute("Set_Misc_10")]
		public System.String SetMisc10 { get; set; }
		#endregion
		#region Set_Misc_10_CAIRS: text
		[Column("Set_Misc_10_CAIRS")]
		[ColumnAttribute("Set_Misc_10_CAIRS")]
		public System.String SetMisc10CAIRS { get; set; }
		#endregion
		#region Set_Misc_11: text
		[Column("Set_Misc_11")]
		[ColumnAttribute("Set_Misc_11")]
		public System.String SetMisc11 { get; set; }
		#endregion
		#region Set_Misc_11_CAIRS: text
		[Column("Set_Misc_11_CAIRS")]
		[ColumnAttribute("Set_Misc_11_CAIRS")]
		public System.String SetMisc11CAIRS { get; set; }
		#endregion
		#region Set_Misc_12: text
		[Column("Set_Misc_12")]
		[ColumnAttribute("Set_Misc_12")]
		public System.String SetMisc12 { get; set; }
		#endregion
		#region Set_Misc_12_CAIRS: text
		[Column("Set_Misc_12_CAIRS")]
		[ColumnAttribute("Set_Misc_12_CAIRS")]
		public System.String SetMisc12CAIRS { get; set; }
		#endregion
		#region Set_Misc_13: text
		[Column("Set_Misc_13")]
		[ColumnAttribute("Set_Misc_13")]
		public System.String SetMisc13 { get; set; }
		#endregion
		#region Set_Misc_13_CAIRS: text
		[Column("Set_Misc_13_CAIRS")]
		[ColumnAttribute("Set_Misc_13_CAIRS")]
		public System.String SetMisc13CAIRS { get; set; }
		#endregion
		#region Set_Misc_14: text
		[Column("Set_Misc_14")]
		[ColumnAttribute("Set_Misc_14")]
		public System.String SetMisc14 { get; set; }
		#endregion
		#region Set_Misc_14_CAIRS: text
		[Column("Set_Misc_14_CAIRS")]
		[ColumnAttribute("Set_Misc_14_CAIRS")]
		public System.String SetMisc14CAIRS { get; set; }
		#endregion
		#region Set_Misc_15: text
		[Column("Set_Misc_15")]
		[ColumnAttribute("Set_Misc_15")]
		public System.String SetMisc15 { get; set; }
		#endregion
		#region Set_Misc_15_CAIRS: text
		[Column("Set_Misc_15_CAIRS")]
		[ColumnAttribute("Set_Misc_15_CAIRS")]
		public System.String SetMisc15CAIRS { get; set; }
		#endregion
		#region Set_Misc_16: text
		[Column("Set_Misc_16")]
		[ColumnAttribute("Set_Misc_16")]
		public System.String SetMisc16 { get; set; }
		#endregion
		#region Set_Misc_16_CAIRS: text
		[Column("Set_Misc_16_CAIRS")]
		[ColumnAttribute("Set_Misc_16_CAIRS")]
		public System.String SetMisc16CAIRS { get; set; }
		#endregion
		#region Set_Misc_17: text
		[Column("Set_Misc_17")]
		[ColumnAttribute("Set_Misc_17")]
		public System.String SetMisc17 { get; set; }
		#endregion
		#region Set_Misc_17_CAIRS: text
		[Column("Set_Misc_17_CAIRS")]
		[ColumnAttribute("Set_Misc_17_CAIRS")]
		public System.String SetMisc17CAIRS { get; set; }
		#endregion
		#region Set_Misc_18: text
		[Column("Set_Misc_18")]
		[ColumnAttribute("Set_Misc_18")]
		public System.String SetMisc18 { get; set; }
		#endregion
		#region Set_Misc_18_CAIRS: text
		[Column("Set_Misc_18_CAIRS")]
		[ColumnAttribute("Set_Misc_18_CAIRS")]
		public System.String SetMisc18CAIRS { get; set; }
		#endregion
		#region Set_Misc_19: text
		[Column("Set_Misc_19")]
		[ColumnAttribute("Set_Misc_19")]
		public System.String SetMisc19 { get; set; }
		#endregion
		#region Set_Misc_19_CAIRS: text
		[Column("Set_Misc_19_CAIRS")]
		[ColumnAttribute("Set_Misc_19_CAIRS")]
		public System.String SetMisc19CAIRS { get; set; }
		#endregion
		#region Set_Misc_20: text
		[Column("Set_Misc_20")]
		[ColumnAttribute("Set_Misc_20")]
		public System.String SetMisc20 { get; set; }
		#endregion
		#region Set_Misc_20_CAIRS: text
		[Column("Set_Misc_20_CAIRS")]
		[ColumnAttribute("Set_Misc_20_CAIRS")]
		public System.String SetMisc20CAIRS { get; set; }
		#endregion
		#region Set_Name_In_Switch: text
		[Column("Set_Name_In_Switch")]
		[ColumnAttribute("Set_Name_In_Switch")]
		public System.String SetNameInSwitch { get; set; }
		#endregion
		#region Set_Name_In_Switch_CAIRS: text
		[Column("Set_Name_In_Switch_CAIRS")]
		[ColumnAttribute("Set_Name_In_Switch_CAIRS")]
		public System.String SetNameInSwitchCAIRS { get; set; }
		#endregion
		#region Hybrid_Digital: bit
		/// <summary>
		/// bit maps to a nullable bool with three states: true, false, and null. A test written as
		/// HybridDigital == true treats null the same as false, and GetValueOrDefault() also yields
		/// false for null.
		/// </summary>
		[Column("Hybrid_Digital")]
		[ColumnAttribute("Hybrid_Digital")]
		public System.Nullable<System.Boolean> HybridDigital { get; set; }
		#endregion
		#region Hybrid_Digital_CAIRS: bit
		[Column("Hybrid_Digital_CAIRS")]
		[ColumnAttribute("Hybrid_Digital_CAIRS")]
		public System.Nullable<System.Boolean> HybridDigitalCAIRS { get; set; }
		#endregion
		#region Primary_Number_Button: int
		/// <summary>
		/// This is int, while ButtonNumber is a nullable byte. Moving a value from here into a
		/// tinyint member needs an explicit cast, and values above 255 do not fit: unchecked,
		/// (byte)300 is 44, and checked, it throws OverflowException. The cast in the other
		/// direction always succeeds.
		/// </summary>
		[Column("Primary_Number_Button")]
		[ColumnAttribute("Primary_Number_Button")]
		public System.Nullable<System.Int32> PrimaryNumberButton { get; set; }
		#endregion
		#region Primary_Number_Button_CAIRS: int
		[Column("Primary_Number_Button_CAIRS")]
		[ColumnAttribute("Primary_Number_Button_CAIRS")]
		public System.Nullable<System.Int32> PrimaryNumberButtonCAIRS { get; set; }
		#endregion
		#region Coverage_Path_1: text
		/// <summary>
		/// The two coverage path columns are separate pairs and are mapped independently. Either
		/// one may be null while the other holds a value.
		/// </summary>
		[Column("Coverage_Path_1")]
		[ColumnAttribute("Coverage_Path_1")]
		public System.String CoveragePath1 { get; set; }
		#endregion
		#region Coverage_Path_1_CAIRS: text
		[Column("Coverage_Path_1_CAIRS")]
		[ColumnAttribute("Coverage_Path_1_CAIRS")]
		public System.String CoveragePath1CAIRS { get; set; }
		#endregion
		#region Coverage_Path_2: text
		[Column("Coverage_Path_2")]
		[ColumnAttribute("Coverage_Path_2")]
		public System.String CoveragePath2 { get; set; }
		#endregion
		#region Coverage_Path_2_CAIRS: text
		[Column("Coverage_Path_2_CAIRS")]
		[ColumnAttribute("Coverage_Path_2_CAIRS")]
		public System.String CoveragePath2CAIRS { get; set; }
		#endregion
		#region EmergencyResponseLocationGUID: uniqueidentifier
		[Column("EmergencyResponseLocationGUID")]
		[ColumnAttribute("EmergencyResponseLocationGUID")]
		public System.Nullable<System.Guid> EmergencyResponseLocationGUID { get; set; }
		#endregion
		#region EmergencyResponseLocationGUID_CAIRS: uniqueidentifier
		[Column("EmergencyResponseLocationGUID_CAIRS")]
		[ColumnAttribute("EmergencyResponseLocationGUID_CAIRS")]
		public System.Nullable<System.Guid> EmergencyResponseLocationGUIDCAIRS { get; set; }
		#endregion
		#region SetButtonGUID: uniqueidentifier
		[Column("SetButtonGUID")]
		[ColumnAttribute("SetButtonGUID")]
		public System.Nullable<System.Guid> SetButtonGUID { get; set; }
		#endregion
		#region SetButtonGUID_CAIRS: uniqueidentifier
		[Column("SetButtonGUID_CAIRS")]
		[ColumnAttribute("SetButtonGUID_CAIRS")]
		public System.Nullable<System.Guid> SetButtonGUIDCAIRS { get; set; }
		#endregion
		#region SetGUID: uniqueidentifier
		/// <summary>
		/// SetGUID is a column separate from SetMainGUID near the top. Both are nullable and are
		/// read independently.
		/// </summary>
		[Column("SetGUID")]
		[ColumnAttribute("SetGUID")]
		public System.Nullable<System.Guid> SetGUID { get; set; }
		#endregion
		#region SetGUID_CAIRS: uniqueidentifier
		[Column("SetGUID_CAIRS")]
		[ColumnAttribute("SetGUID_CAIRS")]
		public System.Nullable<System.Guid> SetGUIDCAIRS { get; set; }
		#endregion
		#region Button_Number: tinyint
		/// <summary>
		/// tinyint, so 0 through 255, with null for a NULL column. The same range applies to the
		/// other tinyint pairs: ButtonType, ButtonChannel, Publishing, CallAppearanceNumber,
		/// ActiveOrSuspended, RCO, and IAPG.
		/// </summary>
		[Column("Button_Number")]
		[ColumnAttribute("Button_Number")]
		public System.Nullable<System.Byte> ButtonNumber { get; set; }
		#endregion
		#region Button_Number_CAIRS: tinyint
		[Column("Button_Number_CAIRS")]
		[ColumnAttribute("Button_Number_CAIRS")]
		public System.Nullable<System.Byte> ButtonNumberCAIRS { get; set; }
		#endregion
		#region Button_Type: tinyint
		[Column("Button_Type")]
		[ColumnAttribute("Button_Type")]
		public System.Nullable<System.Byte> ButtonType { get; set; }
		#endregion
		#region Button_Type_CAIRS: tinyint
		[Column("Button_Type_CAIRS")]
		[ColumnAttribute("Button_Type_CAIRS")]
		public System.Nullable<System.Byte> ButtonTypeCAIRS { get; set; }
		#endregion
		#region Button_Channel: tinyint
		[Column("Button_Channel")]
		[ColumnAttribute("Button_Channel")]
		public System.Nullable<System.Byte> ButtonChannel { get; set; }
		#endregion
		#region Button_Channel_CAIRS: tinyint
		[Column("Button_Channel_CAIRS")]
		[ColumnAttribute("Button_Channel_CAIRS")]
		public System.Nullable<System.Byte> ButtonChannelCAIRS { get; set; }
		#endregion
		#region DirectoryLineGUID: uniqueidentifier
		[Column("DirectoryLineGUID")]
		[ColumnAttribute("DirectoryLineGUID")]
		public System.Nullable<System.Guid> DirectoryLineGUID { get; set; }
		#endregion
		#region DirectoryLineGUID_CAIRS: uniqueidentifier
		[Column("DirectoryLineGUID_CAIRS")]
		[ColumnAttribute("DirectoryLineGUID_CAIRS")]
		public System.Nullable<System.Guid> DirectoryLineGUIDCAIRS { get; set; }
		#endregion
		#region NumberPlanListingGUID: uniqueidentifier
		[Column("NumberPlanListingGUID")]
		[ColumnAttribute("NumberPlanListingGUID")]
		public System.Nullable<System.Guid> NumberPlanListingGUID { get; set; }
		#endregion
		#region NumberPlanListingGUID_CAIRS: uniqueidentifier
		[Column("NumberPlanListingGUID_CAIRS")]
		[ColumnAttribute("NumberPlanListingGUID_CAIRS")]
		public System.Nullable<System.Guid> NumberPlanListingGUIDCAIRS { get; set; }
		#endregion
		#region PrimaryDirectoryLineListingGUID: uniqueidentifier
		[Column("PrimaryDirectoryLineListingGUID")]
		[ColumnAttribute("PrimaryDirectoryLineListingGUID")]
		public System.Nullable<System.Guid> PrimaryDirectoryLineListingGUID { get; set; }
		#endregion
		#region PrimaryDirectoryLineListingGUID_CAIRS: uniqueidentifier
		[Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		[ColumnAttribute("PrimaryDirectoryLineListingGUID_CAIRS")]
		public System.Nullable<System.Guid> PrimaryDirectoryLineListingGUIDCAIRS { get; set; }
		#endregion
		#region DirLinePropsGUID: uniqueidentifier
		/// <summary>
		/// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two separate columns,
		/// each with its own _CAIRS twin. They are filled independently, so one cannot be read in
		/// place of the other.
		/// </summary>
		[Column("DirLinePropsGUID")]
		[ColumnAttribute("DirLinePropsGUID")]
		public System.Nullable<System.Guid> DirLinePropsGUID { get; set; }
		#endregion
		#region DirLinePropsGUID_CAIRS: uniqueidentifier
		[Column("DirLinePropsGUID_CAIRS")]
		[ColumnAttribute("DirLinePropsGUID_CAIRS")]
		public System.Nullable<System.Guid> DirLinePropsGUIDCAIRS { get; set; }
		#endregion
		#region Trouble_Priority: text
		[Column("Trouble_Priority")]
		[ColumnAttribute("Trouble_Priority")]
		public System.String TroublePriority { get; set; }
		#endregion
		#region Trouble_Priority_CAIRS: text
		[Column("Trouble_Priority_CAIRS")]
		[ColumnAttribute("Trouble_Priority_CAIRS")]
		public System.String TroublePriorityCAIRS { get; set; }
		#endregion
		#region Yearly_Audit_Date: datetime
		/// <summary>
		/// For the datetime pairs, DateTime equality compares Ticks only and ignores Kind. A UTC
		/// value and a local value with the same ticks compare equal even though they name
		/// different instants. SQL Server datetime rounds time to .000, .003, or .007 seconds, so a
		/// value set in code with finer precision may not equal the same value read back.
		/// DateTime.MinValue lies outside the datetime range, and writing it fails.
		/// </summary>
		[Column("Yearly_Audit_Date")]
		[ColumnAttribute("Yearly_Audit_Date")]
		public System.Nullable<System.DateTime> YearlyAuditDate { get; set; }
		#endregion
		#region Yearly_Audit_Date_CAIRS: datetime
		[Column("Yearly_Audit_Date_CAIRS")]
		[ColumnAttribute("Yearly_Audit_Date_CAIRS")]
		public System.Nullable<System.DateTime> YearlyAuditDateCAIRS { get; set; }
		#endregion
		#region Install_Date: datetime
		[Column("Install_Date")]
		[ColumnAttribute("Install_Date")]
		public System.Nullable<System.DateTime> InstallDate { get; set; }
		#endregion
		#region Install_Date_CAIRS: datetime
		[Column("Install_Date_CAIRS")]
		[ColumnAttribute("Install_Date_CAIRS")]
		public System.Nullable<System.DateTime> InstallDateCAIRS { get; set; }
		#endregion
		#region Personnel: text
		[Column("Personnel")]
		[ColumnAttribute("Personnel")]
		public System.String Personnel { get; set; }
		#endregion
		#region Personnel_CAIRS: text
		[Column("Personnel_CAIRS")]
		[ColumnAttribute("Personnel_CAIRS")]
		public System.String PersonnelCAIRS { get; set; }
		#endregion
		#region Job_Description: text
		[Column("Job_Description")]
		[ColumnAttribute("Job_Description")]
		public System.String JobDescription { get; set; }
		#endregion
		#region Job_Description_CAIRS: text
		[Column("Job_Description_CAIRS")]
		[ColumnAttribute("Job_Description_CAIRS")]
		public System.String JobDescriptionCAIRS { get; set; }
		#endregion
		#region Office_Symbol: text
		[Column("Office_Symbol")]
		[ColumnAttribute("Office_Symbol")]
		public System.String OfficeSymbol { get; set; }
		#endregion
		#region Office_Symbol_CAIRS: text
		[Column("Office_Symbol_CAIRS")]
		[ColumnAttribute("Office_Symbol_CAIRS")]
		public System.String OfficeSymbolCAIRS { get; set; }
		#endregion
		#region Contact_Phone_Number: text
		[Column("Contact_Phone_Number")]
		[ColumnAttribute("Contact_Phone_Number")]
		public System.String ContactPhoneNumber { get; set; }
		#endregion
		#region Contact_Phone_Number_CAIRS: text
		[Column("Contact_Phone_Number_CAIRS")]
		[ColumnAttribute("Contact_Phone_Number_CAIRS")]
		public System.String ContactPhoneNumberCAIRS { get; set; }
		#endregion
		#region Key_Word: text
		[Column("Key_Word")]
		[ColumnAttribute("Key_Word")]
		public System.String KeyWord { get; set; }
		#endregion
		#region Key_Word_CAIRS: text
		[Column("Key_Word_CAIRS")]
		[ColumnAttribute("Key_Word_CAIRS")]
		public System.String KeyWordCAIRS { get; set; }
		#endregion
		#region Public_Display_Name: text
		[Column("Public_Display_Name")]
		[ColumnAttribute("Public_Display_Name")]
		public System.String PublicDisplayName { get; set; }
		#endregion
		#region Public_Display_Name_CAIRS: text
		[Column("Public_Display_Name_CAIRS")]
		[ColumnAttribute("Public_Display_Name_CAIRS")]
		public System.String PublicDisplayNameCAIRS { get; set; }
		#endregion
		#region Private_Display_Name: text
		[Column("Private_Display_Name")]
		[ColumnAttribute("Private_Display_Name")]
		public System.String PrivateDisplayName { get; set; }
		#endregion
		#region Private_Display_Name_CAIRS: text
		[Column("Private_Display_Name_CAIRS")]
		[ColumnAttribute("Private_Display_Name_CAIRS")]
		public System.String PrivateDisplayNameCAIRS { get; set; }
		#endregion
		#region Long_Display_Name: text
		[Column("Long_Display_Name")]
		[ColumnAttribute("Long_Display_Name")]
		public System.String LongDisplayName { get; set; }
		#endregion
		#region Long_Display_Name_CAIRS: text
		[Column("Long_Display_Name_CAIRS")]
		[ColumnAttribute("Long_Display_Name_CAIRS")]
		public System.String LongDisplayNameCAIRS { get; set; }
		#endregion
		#region Publishing: tinyint
		[Column("Publishing")]
		[ColumnAttribute("Publishing")]
		public System.Nullable<System.Byte> Publishing { get; set; }
		#endregion
		#region Publishing_CAIRS: tinyint
		[Column("Publishing_CAIRS")]
		[ColumnAttribute("Publishing_CAIRS")]
		public System.Nullable<System.Byte> PublishingCAIRS { get; set; }
		#endregion
		#region Alt_Number: text
		[Column("Alt_Number")]
		[ColumnAttribute("Alt_Number")]
		public System.String AltNumber { get; set; }
		#endregion
		#region Alt_Number_CAIRS: text
		[Column("Alt_Number_CAIRS")]
		[ColumnAttribute("Alt_Number_CAIRS")]
		public System.String AltNumberCAIRS { get; set; }
		#endregion
		#region Directory_Misc_1: text
		/// <summary>
		/// Directory_Misc runs from 1 through 10, each with a _CAIRS twin, following the same
		/// naming as the Set_Misc block.
		/// </summary>
		[Column("Directory_Misc_1")]
		[ColumnAttribute("Directory_Misc_1")]
		public System.String DirectoryMisc1 { get; set; }
		#endregion
		#region Directory_Misc_1_CAIRS: text
		[Column("Directory_Misc_1_CAIRS")]
		[ColumnAttribute("Directory_Misc_1_CAIRS")]
		public System.String DirectoryMisc1CAIRS { get; set; }
		#endregion
		#region Directory_Misc_2: text
		[Column("Directory_Misc_2")]
		[ColumnAttribute("Directory_Misc_2")]
		public System.String DirectoryMisc2 { get; set; }
		#endregion
		#region Directory_Misc_2_CAIRS: text
		[Column("Directory_Misc_2_CAIRS")]
		[ColumnAttribute("Directory_Misc_2_CAIRS")]
		public System.String DirectoryMisc2CAIRS { get; set; }
		#endregion
		#region Directory_Misc_3: text
		[Column("Directory_Misc_3")]
		[ColumnAttribute("Directory_Misc_3")]
		public System.String DirectoryMisc3 { get; set; }
		#endregion
		#region Directory_Misc_3_CAIRS: text
		[Column("Directory_Misc_3_CAIRS")]
		[ColumnAttribute("Directory_Misc_3_CAIRS")]
		public System.String DirectoryMisc3CAIRS { get; set; }
		#endregion
		#region Directory_Misc_4: text
		[Column("Directory_Misc_4")]
		[ColumnAttribute("Directory_Misc_4")]
		public System.String DirectoryMisc4 { get; set; }
		#endregion
		#region Directory_Misc_4_CAIRS: text
		[Column("Directory_Misc_4_CAIRS")]
		[ColumnAttribute("Directory_Misc_4_CAIRS")]
		public System.String DirectoryMisc4CAIRS { get; set; }
		#endregion
		#region Directory_Misc_5: text
		[Column("Directory_Misc_5")]
		[ColumnAttribute("Directory_Misc_5")]
		public System.String DirectoryMisc5 { get; set; }
		#endregion
		#region Directory_Misc_5_CAIRS: text
		[Column("Directory_Misc_5_CAIRS")]
		[ColumnAttribute("Directory_Misc_5_CAIRS")]
		public System.String DirectoryMisc5CAIRS { get; set; }
		#endregion
		#region Directory_Misc_6: text
		[Column("Directory_Misc_6")]
		[ColumnAttribute("Directory_Misc_6")]
		public System.String DirectoryMisc6 { get; set; }
		#endregion
		#region Directory_Misc_6_CAIRS: text
		[Column("Directory_Misc_6_CAIRS")]
		[ColumnAttribute("Directory_Misc_6_CAIRS")]
		public System.String DirectoryMisc6CAIRS { get; set; }
		#endregion
		#region Directory_Misc_7: text
		[Column("Directory_Misc_7")]
		[ColumnAttribute("Directory_Misc_7")]
		public System.String DirectoryMisc7 { get; set; }
		#endregion
		#region Directory_Misc_7_CAIRS: text
		[Column("Directory_Misc_7_CAIRS")]
		[ColumnAttribute("Directory_Misc_7_CAIRS")]
		public System.String DirectoryMisc7CAIRS { get; set; }
		#endregion
		#region Directory_Misc_8: text
		[Column("Directory_Misc_8")]
		[ColumnAttribute("Directory_Misc_8")]
		public System.String DirectoryMisc8 { get; set; }
		#endregion
		#region Directory_Misc_8_CAIRS: text
		[Column("Directory_Misc_8_CAIRS")]
		[ColumnAttribute("Directory_Misc_8_CAIRS")]
		public System.String DirectoryMisc8CAIRS { get; set; }
		#endregion
		#region Directory_Misc_9: text
		[Column("Directory_Misc_9")]
		[ColumnAttribute("Directory_Misc_9")]
		public System.String DirectoryMisc9 { get; set; }
		#endregion
		#region Directory_Misc_9_CAIRS: text
		[Column("Directory_Misc_9_CAIRS")]
		[ColumnAttribute("Directory_Misc_9_CAIRS")]
		public System.String DirectoryMisc9CAIRS { get; set; }
		#endregion
		#region Directory_Misc_10: text
		[Column("Directory_Misc_10")]
		[ColumnAttribute("Directory_Misc_10")]
		public System.String DirectoryMisc10 { get; set; }
		#endregion
		#region Directory_Misc_10_CAIRS: text
		[Column("Directory_Misc_10_CAIRS")]
		[ColumnAttribute("Directory_Misc_10_CAIRS")]
		public System.String DirectoryMisc10CAIRS { get; set; }
		#endregion
		#region Call_Appearance_Number: tinyint
		[Column("Call_Appearance_Number")]
		[ColumnAttribute("Call_Appearance_Number")]
		public System.Nullable<System.Byte> CallAppearanceNumber { get; set; }
		#endregion
		#region Call_Appearance_Number_CAIRS: tinyint
		[Column("Call_Appearance_Number_CAIRS")]
		[ColumnAttribute("Call_Appearance_Number_CAIRS")]
		public System.Nullable<System.Byte> CallAppearanceNumberCAIRS { get; set; }
		#endregion
		#region Active_Or_Suspended: tinyint
		[Column("Active_Or_Suspended")]
		[ColumnAttribute("Active_Or_Suspended")]
		public System.Nullable<System.Byte> ActiveOrSuspended { get; set; }
		#endregion
		#region Active_Or_Suspended_CAIRS: tinyint
		[Column("Active_Or_Suspended_CAIRS")]
		[ColumnAttribute("Active_Or_Suspended_CAIRS")]
		public System.Nullable<System.Byte> ActiveOrSuspendedCAIRS { get; set; }
		#endregion
		#region DirectoryLinePropertiesGUID: uniqueidentifier
		[Column("DirectoryLinePropertiesGUID")]
		[ColumnAttribute("DirectoryLinePropertiesGUID")]
		public System.Nullable<System.Guid> DirectoryLinePropertiesGUID { get; set; }
		#endregion
		#region DirectoryLinePropertiesGUID_CAIRS: uniqueidentifier
		[Column("DirectoryLinePropertiesGUID_CAIRS")]
		[ColumnAttribute("DirectoryLinePropertiesGUID_CAIRS")]
		public System.Nullable<System.Guid> DirectoryLinePropertiesGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceGUID: uniqueidentifier
		[Column("ClassOfServiceGUID")]
		[ColumnAttribute("ClassOfServiceGUID")]
		public System.Nullable<System.Guid> ClassOfServiceGUID { get; set; }
		#endregion
		#region ClassOfServiceGUID_CAIRS: uniqueidentifier
		[Column("ClassOfServiceGUID_CAIRS")]
		[ColumnAttribute("ClassOfServiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceDataGUID: uniqueidentifier
		[Column("ClassOfServiceDataGUID")]
		[ColumnAttribute("ClassOfServiceDataGUID")]
		public System.Nullable<System.Guid> ClassOfServiceDataGUID { get; set; }
		#endregion
		#region ClassOfServiceDataGUID_CAIRS: uniqueidentifier
		[Column("ClassOfServiceDataGUID_CAIRS")]
		[ColumnAttribute("ClassOfServiceDataGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceDataGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfServiceVoiceGUID: uniqueidentifier
		[Column("ClassOfServiceVoiceGUID")]
		[ColumnAttribute("ClassOfServiceVoiceGUID")]
		public System.Nullable<System.Guid> ClassOfServiceVoiceGUID { get; set; }
		#endregion
		#region ClassOfServiceVoiceGUID_CAIRS: uniqueidentifier
		[Column("ClassOfServiceVoiceGUID_CAIRS")]
		[ColumnAttribute("ClassOfServiceVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfServiceVoiceGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionGUID: uniqueidentifier
		[Column("ClassOfRestrictionGUID")]
		[ColumnAttribute("ClassOfRestrictionGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionGUID { get; set; }
		#endregion
		#region ClassOfRestrictionGUID_CAIRS: uniqueidentifier
		[Column("ClassOfRestrictionGUID_CAIRS")]
		[ColumnAttribute("ClassOfRestrictionGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionDataGUID: uniqueidentifier
		[Column("ClassOfRestrictionDataGUID")]
		[ColumnAttribute("ClassOfRestrictionDataGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionDataGUID { get; set; }
		#endregion
		#region ClassOfRestrictionDataGUID_CAIRS: uniqueidentifier
		[Column("ClassOfRestrictionDataGUID_CAIRS")]
		[ColumnAttribute("ClassOfRestrictionDataGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionDataGUIDCAIRS { get; set; }
		#endregion
		#region ClassOfRestrictionVoiceGUID: uniqueidentifier
		[Column("ClassOfRestrictionVoiceGUID")]
		[ColumnAttribute("ClassOfRestrictionVoiceGUID")]
		public System.Nullable<System.Guid> ClassOfRestrictionVoiceGUID { get; set; }
		#endregion
		#region ClassOfRestrictionVoiceGUID_CAIRS: uniqueidentifier
		[Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		[ColumnAttribute("ClassOfRestrictionVoiceGUID_CAIRS")]
		public System.Nullable<System.Guid> ClassOfRestrictionVoiceGUIDCAIRS { get; set; }
		#endregion
		#region SwitchSpeedDialGroup1GUID: uniqueidentifier
		/// <summary>
		/// Speed dial groups 1 and 2 are separate nullable Guid pairs. Each may be null
		/// independently of the other.
		/// </summary>
		[Column("SwitchSpeedDialGroup1GUID")]
		[ColumnAttribute("SwitchSpeedDialGroup1GUID")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup1GUID { get; set; }
		#endregion
		#region SwitchSpeedDialGroup1GUID_CAIRS: uniqueidentifier
		[Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		[ColumnAttribute("SwitchSpeedDialGroup1GUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup1GUIDCAIRS { get; set; }
		#endregion
		#region SwitchSpeedDialGroup2GUID: uniqueidentifier
		[Column("SwitchSpeedDialGroup2GUID")]
		[ColumnAttribute("SwitchSpeedDialGroup2GUID")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup2GUID { get; set; }
		#endregion
		#region SwitchSpeedDialGroup2GUID_CAIRS: uniqueidentifier
		[Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		[ColumnAttribute("SwitchSpeedDialGroup2GUID_CAIRS")]
		public System.Nullable<System.Guid> SwitchSpeedDialGroup2GUIDCAIRS { get; set; }
		#endregion
		#region Customer_Group: text
		[Column("Customer_Group")]
		[ColumnAttribute("Customer_Group")]
		public System.String CustomerGroup { get; set; }
		#endregion
		#region Customer_Group_CAIRS: text
		[Column("Customer_Group_CAIRS")]
		[ColumnAttribute("Customer_Group_CAIRS")]
		public System.String CustomerGroupCAIRS { get; set; }
		#endregion
		#region Customer_SubGroup: text
		[Column("Customer_SubGroup")]
		[ColumnAttribute("Customer_SubGroup")]
		public System.String CustomerSubGroup { get; set; }
		#endregion
		#region Customer_SubGroup_CAIRS: text
		[Column("Customer_SubGroup_CAIRS")]
		[ColumnAttribute("Customer_SubGroup_CAIRS")]
		public System.String CustomerSubGroupCAIRS { get; set; }
		#endregion
		#region CXGRP: text
		[Column("CXGRP")]
		[ColumnAttribute("CXGRP")]
		public System.String CXGRP { get; set; }
		#endregion
		#region CXGRP_CAIRS: text
		[Column("CXGRP_CAIRS")]
		[ColumnAttribute("CXGRP_CAIRS")]
		public System.String CXGRPCAIRS { get; set; }
		#endregion
		#region RAX: int
		/// <summary>
		/// int maps to a nullable Int32, which holds -2147483648 through 2147483647, with null for
		/// a NULL column.
		/// </summary>
		[Column("RAX")]
		[ColumnAttribute("RAX")]
		public System.Nullable<System.Int32> RAX { get; set; }
		#endregion
		#region RAX_CAIRS: int
		[Column("RAX_CAIRS")]
		[ColumnAttribute("RAX_CAIRS")]
		public System.Nullable<System.Int32> RAXCAIRS { get; set; }
		#endregion
		#region Ring_Type: text
		[Column("Ring_Type")]
		[ColumnAttribute("Ring_Type")]
		public System.String RingType { get; set; }
		#endregion
		#region Ring_Type_CAIRS: text
		[Column("Ring_Type_CAIRS")]
		[ColumnAttribute("Ring_Type_CAIRS")]
		public System.String RingTypeCAIRS { get; set; }
		#endregion
		#region Password: text
		/// <summary>
		/// Password and Password_CAIRS are plain strings. Copy duplicates them, and serialization
		/// writes them, exactly like every other member.
		/// </summary>
		[Column("Password")]
		[ColumnAttribute("Password")]
		public System.String Password { get; set; }
		#endregion
		#region Password_CAIRS: text
		[Column("Password_CAIRS")]
		[ColumnAttribute("Password_CAIRS")]
		public System.String PasswordCAIRS { get; set; }
		#endregion
		#region Profile: text
		[Column("Profile")]
		[ColumnAttribute("Profile")]
		public System.String Profile { get; set; }
		#endregion
		#region Profile_CAIRS: text
		[Column("Profile_CAIRS")]
		[ColumnAttribute("Profile_CAIRS")]
		public System.String ProfileCAIRS { get; set; }
		#endregion
		#region FeaturePackageGUID: uniqueidentifier
		[Column("FeaturePackageGUID")]
		[ColumnAttribute("FeaturePackageGUID")]
		public System.Nullable<System.Guid> FeaturePackageGUID { get; set; }
		#endregion
		#region FeaturePackageGUID_CAIRS: uniqueidentifier
		[Column("FeaturePackageGUID_CAIRS")]
		[ColumnAttribute("FeaturePackageGUID_CAIRS")]
		public System.Nullable<System.Guid> FeaturePackageGUIDCAIRS { get; set; }
		#endregion
		#region ILNATT: text
		[Column("ILNATT")]
		[ColumnAttribute("ILNATT")]
		public System.String ILNATT { get; set; }
		#endregion
		#region ILNATT_CAIRS: text
		[Column("ILNATT_CAIRS")]
		[ColumnAttribute("ILNATT_CAIRS")]
		public System.String ILNATTCAIRS { get; set; }
		#endregion
		#region Zone: text
		[Column("Zone")]
		[ColumnAttribute("Zone")]
		public System.String Zone { get; set; }
		#endregion
		#region Zone_CAIRS: text
		[Column("Zone_CAIRS")]
		[ColumnAttribute("Zone_CAIRS")]
		public System.String ZoneCAIRS { get; set; }
		#endregion
		#region Key_Dial_Tone_Feature: text
		[Column("Key_Dial_Tone_Feature")]
		[ColumnAttribute("Key_Dial_Tone_Feature")]
		public System.String KeyDialToneFeature { get; set; }
		#endregion
		#region Key_Dial_Tone_Feature_CAIRS: text
		[Column("Key_Dial_Tone_Feature_CAIRS")]
		[ColumnAttribute("Key_Dial_Tone_Feature_CAIRS")]
		public System.String KeyDialToneFeatureCAIRS { get; set; }
		#endregion
		#region COSNameGUID: uniqueidentifier
		/// <summary>
		/// COSNameGUID and CORNameGUID are columns separate from the ClassOfService and
		/// ClassOfRestriction GUID pairs above. Each is mapped on its own, with no link between
		/// them in this class.
		/// </summary>
		[Column("COSNameGUID")]
		[ColumnAttribute("COSNameGUID")]
		public System.Nullable<System.Guid> COSNameGUID { get; set; }
		#endregion
		#region COSNameGUID_CAIRS: uniqueidentifier
		[Column("COSNameGUID_CAIRS")]
		[ColumnAttribute("COSNameGUID_CAIRS")]
		public System.Nullable<System.Guid> COSNameGUIDCAIRS { get; set; }
		#endregion
		#region CORNameGUID: uniqueidentifier
		[Column("CORNameGUID")]
		[ColumnAttribute("CORNameGUID")]
		public System.Nullable<System.Guid> CORNameGUID { get; set; }
		#endregion
		#region CORNameGUID_CAIRS: uniqueidentifier
		[Column("CORNameGUID_CAIRS")]
		[ColumnAttribute("CORNameGUID_CAIRS")]
		public System.Nullable<System.Guid> CORNameGUIDCAIRS { get; set; }
		#endregion
		#region Hunt: text
		[Column("Hunt")]
		[ColumnAttribute("Hunt")]
		public System.String Hunt { get; set; }
		#endregion
		#region Hunt_CAIRS: text
		[Column("Hunt_CAIRS")]
		[ColumnAttribute("Hunt_CAIRS")]
		public System.String HuntCAIRS { get; set; }
		#endregion
		#region SIP_Client_Type: text
		[Column("SIP_Client_Type")]
		[ColumnAttribute("SIP_Client_Type")]
		public System.String SIPClientType { get; set; }
		#endregion
		#region SIP_Client_Type_CAIRS: text
		[Column("SIP_Client_Type_CAIRS")]
		[ColumnAttribute("SIP_Client_Type_CAIRS")]
		public System.String SIPClientTypeCAIRS { get; set; }
		#endregion
		#region SIP_EP_Name: text
		[Column("SIP_EP_Name")]
		[ColumnAttribute("SIP_EP_Name")]
		public System.String SIPEPName { get; set; }
		#endregion
		#region SIP_EP_Name_CAIRS: text
		[Column("SIP_EP_Name_CAIRS")]
		[ColumnAttribute("SIP_EP_Name_CAIRS")]
		public System.String SIPEPNameCAIRS { get; set; }
		#endregion
		#region SIP_VMG_Name: text
		[Column("SIP_VMG_Name")]
		[ColumnAttribute("SIP_VMG_Name")]
		public System.String SIPVMGName { get; set; }
		#endregion
		#region SIP_VMG_Name_CAIRS: text
		[Column("SIP_VMG_Name_CAIRS")]
		[ColumnAttribute("SIP_VMG_Name_CAIRS")]
		public System.String SIPVMGNameCAIRS { get; set; }
		#endregion
		#region SIP_DN: text
		[Column("SIP_DN")]
		[ColumnAttribute("SIP_DN")]
		public System.String SIPDN { get; set; }
		#endregion
		#region SIP_DN_CAIRS: text
		[Column("SIP_DN_CAIRS")]
		[ColumnAttribute("SIP_DN_CAIRS")]
		public System.String SIPDNCAIRS { get; set; }
		#endregion
		#region SIP_Time_Zone: text
		[Column("SIP_Time_Zone")]
		[ColumnAttribute("SIP_Time_Zone")]
		public System.String SIPTimeZone { get; set; }
		#endregion
		#region SIP_Time_Zone_CAIRS: text
		[Column("SIP_Time_Zone_CAIRS")]
		[ColumnAttribute("SIP_Time_Zone_CAIRS")]
		public System.String SIPTimeZoneCAIRS { get; set; }
		#endregion
		#region SIP_Location: text
		[Column("SIP_Location")]
		[ColumnAttribute("SIP_Location")]
		public System.String SIPLocation { get; set; }
		#endregion
		#region SIP_Location_CAIRS: text
		[Column("SIP_Location_CAIRS")]
		[ColumnAttribute("SIP_Location_CAIRS")]
		public System.String SIPLocationCAIRS { get; set; }
		#endregion
		#region SIP_Package: text
		[Column("SIP_Package")]
		[ColumnAttribute("SIP_Package")]
		public System.String SIPPackage { get; set; }
		#endregion
		#region SIP_Package_CAIRS: text
		[Column("SIP_Package_CAIRS")]
		[ColumnAttribute("SIP_Package_CAIRS")]
		public System.String SIPPackageCAIRS { get; set; }
		#endregion
		#region SIP_URI: text
		[Column("SIP_URI")]
		[ColumnAttribute("SIP_URI")]
		public System.String SIPURI { get; set; }
		#endregion
		#region SIP_URI_CAIRS: text
		[Column("SIP_URI_CAIRS")]
		[ColumnAttribute("SIP_URI_CAIRS")]
		public System.String SIPURICAIRS { get; set; }
		#endregion
		#region SIP_Sub_Domain: text
		[Column("SIP_Sub_Domain")]
		[ColumnAttribute("SIP_Sub_Domain")]
		public System.String SIPSubDomain { get; set; }
		#endregion
		#region SIP_Sub_Domain_CAIRS: text
		[Column("SIP_Sub_Domain_CAIRS")]
		[ColumnAttribute("SIP_Sub_Domain_CAIRS")]
		public System.String SIPSubDomainCAIRS { get; set; }
		#endregion
		#region SIP_Group_DN: text
		[Column("SIP_Group_DN")]
		[ColumnAttribute("SIP_Group_DN")]
		public System.String SIPGroupDN { get; set; }
		#endregion
		#region SIP_Group_DN_CAIRS: text
		[Column("SIP_Group_DN_CAIRS")]
		[ColumnAttribute("SIP_Group_DN_CAIRS")]
		public System.String SIPGroupDNCAIRS { get; set; }
		#endregion
		#region SIP_Group_Type: text
		[Column("SIP_Group_Type")]
		[ColumnAttribute("SIP_Group_Type")]
		public System.String SIPGroupType { get; set; }
		#endregion
		#region SIP_Group_Type_CAIRS: text
		[Column("SIP_Group_Type_CAIRS")]
		[ColumnAttribute("SIP_Group_Type_CAIRS")]
		public System.String SIPGroupTypeCAIRS { get; set; }
		#endregion
		#region CICM_User: text
		[Column("CICM_User")]
		[ColumnAttribute("CICM_User")]
		public System.String CICMUser { get; set; }
		#endregion
		#region CICM_User_CAIRS: text
		[Column("CICM_User_CAIRS")]
		[ColumnAttribute("CICM_User_CAIRS")]
		public System.String CICMUserCAIRS { get; set; }
		#endregion
		#region Enterprise: text
		[Column("Enterprise")]
		[ColumnAttribute("Enterprise")]
		public System.String Enterprise { get; set; }
		#endregion
		#region Enterprise_CAIRS: text
		[Column("Enterprise_CAIRS")]
		[ColumnAttribute("Enterprise_CAIRS")]
		public System.String EnterpriseCAIRS { get; set; }
		#endregion
		#region LineClassCodeGUID: uniqueidentifier
		[Column("LineClassCodeGUID")]
		[ColumnAttribute("LineClassCodeGUID")]
		public System.Nullable<System.Guid> LineClassCodeGUID { get; set; }
		#endregion
		#region LineClassCodeGUID_CAIRS: uniqueidentifier
		[Column("LineClassCodeGUID_CAIRS")]
		[ColumnAttribute("LineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> LineClassCodeGUIDCAIRS { get; set; }
		#endregion
		#region DataLineClassCodeGUID: uniqueidentifier
		[Column("DataLineClassCodeGUID")]
		[ColumnAttribute("DataLineClassCodeGUID")]
		public System.Nullable<System.Guid> DataLineClassCodeGUID { get; set; }
		#endregion
		#region DataLineClassCodeGUID_CAIRS: uniqueidentifier
		[Column("DataLineClassCodeGUID_CAIRS")]
		[ColumnAttribute("DataLineClassCodeGUID_CAIRS")]
		public System.Nullable<System.Guid> DataLineClassCodeGUIDCAIRS { get; set; }
		#endregion
		#region Switch_Hunt_Group: text
		[Column("Switch_Hunt_Group")]
		[ColumnAttribute("Switch_Hunt_Group")]
		public System.String SwitchHuntGroup { get; set; }
		#endregion
		#region Switch_Hunt_Group_CAIRS: text
		[Column("Switch_Hunt_Group_CAIRS")]
		[ColumnAttribute("Switch_Hunt_Group_CAIRS")]
		public System.String SwitchHuntGroupCAIRS { get; set; }
		#endregion
		#region LHK: text
		[Column("LHK")]
		[ColumnAttribute("LHK")]
		public System.String LHK { get; set; }
		#endregion
		#region LHK_CAIRS: text
		[Column("LHK_CAIRS")]
		[ColumnAttribute("LHK_CAIRS")]
		public System.String LHKCAIRS { get; set; }
		#endregion
		#region FDN: text
		[Column("FDN")]
		[ColumnAttribute("FDN")]
		public System.String FDN { get; set; }
		#endregion
		#region FDN_CAIRS: text
		[Column("FDN_CAIRS")]
		[ColumnAttribute("FDN_CAIRS")]
		public System.String FDNCAIRS { get; set; }
		#endregion
		#region DES: text
		[Column("DES")]
		[ColumnAttribute("DES")]
		public System.String DES { get; set; }
		#endregion
		#region DES_CAIRS: text
		[Column("DES_CAIRS")]
		[ColumnAttribute("DES_CAIRS")]
		public System.String DESCAIRS { get; set; }
		#endregion
		#region LNRS: text
		[Column("LNRS")]
		[ColumnAttribute("LNRS")]
		public System.String LNRS { get; set; }
		#endregion
		#region LNRS_CAIRS: text
		[Column("LNRS_CAIRS")]
		[ColumnAttribute("LNRS_CAIRS")]
		public System.String LNRSCAIRS { get; set; }
		#endregion
		#region LPK: text
		[Column("LPK")]
		[ColumnAttribute("LPK")]
		public System.String LPK { get; set; }
		#endregion
		#region LPK_CAIRS: text
		[Column("LPK_CAIRS")]
		[ColumnAttribute("LPK_CAIRS")]
		public System.String LPKCAIRS { get; set; }
		#endregion
		#region RCO: tinyint
		[Column("RCO")]
		[ColumnAttribute("RCO")]
		public System.Nullable<System.Byte> RCO { get; set; }
		#endregion
		#region RCO_CAIRS: tinyint
		[Column("RCO_CAIRS")]
		[ColumnAttribute("RCO_CAIRS")]
		public System.Nullable<System.Byte> RCOCAIRS { get; set; }
		#endregion
		#region AST: text
		[Column("AST")]
		[ColumnAttribute("AST")]
		public System.String AST { get; set; }
		#endregion
		#region AST_CAIRS: text
		[Column("AST_CAIRS")]
		[ColumnAttribute("AST_CAIRS")]
		public System.String ASTCAIRS { get; set; }
		#endregion
		#region IAPG: tinyint
		[Column("IAPG")]
		[ColumnAttribute("IAPG")]
		public System.Nullable<System.Byte> IAPG { get; set; }
		#endregion
		#region IAPG_CAIRS: tinyint
		[Column("IAPG_CAIRS")]
		[ColumnAttribute("IAPG_CAIRS")]
		public System.Nullable<System.Byte> IAPGCAIRS { get; set; }
		#endregion
		#region VoiceMail: text
		[Column("VoiceMail")]
		[ColumnAttribute("VoiceMail")]
		public System.String VoiceMail { get; set; }
		#endregion
		#region VoiceMail_CAIRS: text
		[Column("VoiceMail_CAIRS")]
		[ColumnAttribute("VoiceMail_CAIRS")]
		public System.String VoiceMailCAIRS { get; set; }
		#endregion
		#region CallPickUpGroupMemberGUID: uniqueidentifier
		[Column("CallPickUpGroupMemberGUID")]
		[ColumnAttribute("CallPickUpGroupMemberGUID")]
		public System.Nullable<System.Guid> CallPickUpGroupMemberGUID { get; set; }
		#endregion
		#region CallPickUpGroupMemberGUID_CAIRS: uniqueidentifier
		[Column("CallPickUpGroupMemberGUID_CAIRS")]
		[ColumnAttribute("CallPickUpGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> CallPickUpGroupMemberGUIDCAIRS { get; set; }
		#endregion
		#region CallPickUpGroupGUID: uniqueidentifier
		[Column("CallPickUpGroupGUID")]
		[ColumnAttribute("CallPickUpGroupGUID")]
		public System.Nullable<System.Guid> CallPickUpGroupGUID { get; set; }
		#endregion
		#region CallPickUpGroupGUID_CAIRS: uniqueidentifier
		[Column("CallPickUpGroupGUID_CAIRS")]
		[ColumnAttribute("CallPickUpGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> CallPickUpGroupGUIDCAIRS { get; set; }
		#endregion
		#region CPU_Options: text
		[Column("CPU_Options")]
		[ColumnAttribute("CPU_Options")]
		public System.String CPUOptions { get; set; }
		#endregion
		#region CPU_Options_CAIRS: text
		[Column("CPU_Options_CAIRS")]
		[ColumnAttribute("CPU_Options_CAIRS")]
		public System.String CPUOptionsCAIRS { get; set; }
		#endregion
		#region IntercomGroupMemberGUID: uniqueidentifier
		[Column("IntercomGroupMemberGUID")]
		[ColumnAttribute("IntercomGroupMemberGUID")]
		public System.Nullable<System.Guid> IntercomGroupMemberGUID { get; set; }
		#endregion
		#region IntercomGroupMemberGUID_CAIRS: uniqueidentifier
		[Column("IntercomGroupMemberGUID_CAIRS")]
		[ColumnAttribute("IntercomGroupMemberGUID_CAIRS")]
		public System.Nullable<System.Guid> IntercomGroupMemberGUIDCAIRS { get; set; }
		#endregion
		#region IntercomGroupGUID: uniqueidentifier
		[Column("IntercomGroupGUID")]
		[ColumnAttribute("IntercomGroupGUID")]
		public System.Nullable<System.Guid> IntercomGroupGUID { get; set; }
		#endregion
		#region IntercomGroupGUID_CAIRS: uniqueidentifier
		[Column("IntercomGroupGUID_CAIRS")]
		[ColumnAttribute("IntercomGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> IntercomGroupGUIDCAIRS { get; set; }
		#endregion
		#region Intercom_Address: text
		[Column("Intercom_Address")]
		[ColumnAttribute("Intercom_Address")]
		public System.String IntercomAddress { get; set; }
		#endregion
		#region Intercom_Address_CAIRS: text
		[Column("Intercom_Address_CAIRS")]
		[ColumnAttribute("Intercom_Address_CAIRS")]
		public System.String IntercomAddressCAIRS { get; set; }
		#endregion
		#region AcdGroupGUID: uniqueidentifier
		[Column("AcdGroupGUID")]
		[ColumnAttribute("AcdGroupGUID")]
		public System.Nullable<System.Guid> AcdGroupGUID { get; set; }
		#endregion
		#region AcdGroupGUID_CAIRS: uniqueidentifier
		[Column("AcdGroupGUID_CAIRS")]
		[ColumnAttribute("AcdGroupGUID_CAIRS")]
		public System.Nullable<System.Guid> AcdGroupGUIDCAIRS { get; set; }
		#endregion
		#region Options: text
		[Column("Options")]
		[ColumnAttribute("Options")]
		public System.String Options { get; set; }
		#endregion
		#region Options_CAIRS: text
		[Column("Options_CAIRS")]
		[ColumnAttribute("Options_CAIRS")]
		public System.String OptionsCAIRS { get; set; }
		#endregion
		#region LCC: text
		[Column("LCC")]
		[ColumnAttribute("LCC")]
		public System.String LCC { get; set; }
		#endregion
		#region LCC_CAIRS: text
		[Column("LCC_CAIRS")]
		[ColumnAttribute("LCC_CAIRS")]
		public System.String LCCCAIRS { get; set; }
		#endregion
		#region Expansion_Module: uniqueidentifier
		/// <summary>
		/// Despite carrying no GUID suffix, this column is uniqueidentifier and maps to a nullable
		/// Guid. The count lives in the separate Expansion_Module_Count pair below, which is int.
		/// </summary>
		[Column("Expansion_Module")]
		[ColumnAttribute("Expansion_Module")]
		public System.Nullable<System.Guid> ExpansionModule { get; set; }
		#endregion
		#region Expansion_Module_CAIRS: uniqueidentifier
		[Column("Expansion_Module_CAIRS")]
		[ColumnAttribute("Expansion_Module_CAIRS")]
		public System.Nullable<System.Guid> ExpansionModuleCAIRS { get; set; }
		#endregion
		#region Expansion_Module_Count: int
		/// <summary>
		/// A nullable int, unlike the Guid held in ExpansionModule above. Null here means the
		/// column was NULL, not a count of 0.
		/// </summary>
		[Column("Expansion_Module_Count")]
		[ColumnAttribute("Expansion_Module_Count")]
		public System.Nullable<System.Int32> ExpansionModuleCount { get; set; }
		#endregion
		#region Expansion_Module_Count_CAIRS: int
		[Column("Expansion_Module_Count_CAIRS")]
		[ColumnAttribute("Expansion_Module_Count_CAIRS")]
		public System.Nullable<System.Int32> ExpansionModuleCountCAIRS { get; set; }
		#endregion
		#region BuildingGUID: uniqueidentifier
		[Column("BuildingGUID")]
		[ColumnAttribute("BuildingGUID")]
		public System.Nullable<System.Guid> BuildingGUID { get; set; }
		#endregion
		#region BuildingGUID_CAIRS: uniqueidentifier
		[Column("BuildingGUID_CAIRS")]
		[ColumnAttribute("BuildingGUID_CAIRS")]
		public System.Nullable<System.Guid> BuildingGUIDCAIRS { get; set; }
		#endregion
		#region Floor: text
		[Column("Floor")]
		[ColumnAttribute("Floor")]
		public System.String Floor { get; set; }
		#endregion
		#region Floor_CAIRS: text
		[Column("Floor_CAIRS")]
		[ColumnAttribute("Floor_CAIRS")]
		public System.String FloorCAIRS { get; set; }
		#endregion
		#region Room: text
		[Column("Room")]
		[ColumnAttribute("Room")]
		public System.String Room { get; set; }
		#endregion
		#region Room_CAIRS: text
		[Column("Room_CAIRS")]
		[ColumnAttribute("Room_CAIRS")]
		public System.String RoomCAIRS { get; set; }
		#endregion
		#region Jack: text
		[Column("Jack")]
		[ColumnAttribute("Jack")]
		public System.String Jack { get; set; }
		#endregion
		#region Jack_CAIRS: text
		[Column("Jack_CAIRS")]
		[ColumnAttribute("Jack_CAIRS")]
		public System.String JackCAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_1: text
		/// <summary>
		/// Connectivity_Misc runs from 1 through 3, each with a _CAIRS twin.
		/// </summary>
		[Column("Connectivity_Misc_1")]
		[ColumnAttribute("Connectivity_Misc_1")]
		public System.String ConnectivityMisc1 { get; set; }
		#endregion
		#region Connectivity_Misc_1_CAIRS: text
		[Column("Connectivity_Misc_1_CAIRS")]
		[ColumnAttribute("Connectivity_Misc_1_CAIRS")]
		public System.String ConnectivityMisc1CAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_2: text
		[Column("Connectivity_Misc_2")]
		[ColumnAttribute("Connectivity_Misc_2")]
		public System.String ConnectivityMisc2 { get; set; }
		#endregion
		#region Connectivity_Misc_2_CAIRS: text
		[Column("Connectivity_Misc_2_CAIRS")]
		[ColumnAttribute("Connectivity_Misc_2_CAIRS")]
		public System.String ConnectivityMisc2CAIRS { get; set; }
		#endregion
		#region Connectivity_Misc_3: text
		[Column("Connectivity_Misc_3")]
		[ColumnAttribute("Connectivity_Misc_3")]
		public System.String ConnectivityMisc3 { get; set; }
		#endregion
		#region Connectivity_Misc_3_CAIRS: text
		[Column("Connectivity_Misc_3_CAIRS")]
		[ColumnAttribute("Connectivity_Misc_3_CAIRS")]
		public System.String ConnectivityMisc3CAIRS { get; set; }
		#endregion
		#region BFTN: text
		[Column("BFTN")]
		[ColumnAttribute("BFTN")]
		public System.String BFTN { get; set; }
		#endregion
		#region BFTN_CAIRS: text
		[Column("BFTN_CAIRS")]
		[ColumnAttribute("BFTN_CAIRS")]
		public System.String BFTNCAIRS { get; set; }
		#endregion
		#region Channel: text
		/// <summary>
		/// Channel is a text column mapped to string. It is distinct from Button_Channel, which is
		/// tinyint and maps to ButtonChannel. The two are separate columns of different types, and
		/// neither is derived from the other here.
		/// </summary>
		[Column("Channel")]
		[ColumnAttribute("Channel")]
		public System.String Channel { get; set; }
		#endregion
		#region Channel_CAIRS: text
		[Column("Channel_CAIRS")]
		[ColumnAttribute("Channel_CAIRS")]
		public System.String ChannelCAIRS { get; set; }
		#endregion
		#region PrimaryExtension: text
		/// <summary>
		/// This is the last pair. A new column pair belongs after it and inside the enclosing
		/// Variables region, with both attributes filled in.
		/// </summary>
		[Column("PrimaryExtension")]
		[ColumnAttribute("PrimaryExtension")]
		public System.String PrimaryExtension { get; set; }
		#endregion
		#region PrimaryExtension_CAIRS: text
		[Column("PrimaryExtension_CAIRS")]
		[ColumnAttribute("PrimaryExtension_CAIRS")]
		public System.String PrimaryExtensionCAIRS { get; set; }
		#endregion
		#endregion
		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone. Every member of this class is a string,
		/// a Guid, a byte, or a Nullable of a value type, so the copy shares no mutable state with
		/// the original. Assigning any property on the copy leaves the original untouched, because
		/// strings are immutable and the rest are copied by value. If a property of a mutable
		/// reference type is ever added, the two objects would share that object and a change made
		/// through one would show in the other.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone creates an object of the runtime type of this instance, so a derived
			// instance comes back as the derived type and the cast to DTOBasic always succeeds. It
			// copies fields directly and runs no constructor or property setter. The result is
			// never null.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
