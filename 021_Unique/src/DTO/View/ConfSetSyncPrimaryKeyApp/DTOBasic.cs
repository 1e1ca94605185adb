/*
 * Holds one row of the ConfSetSyncPrimaryKeyApp table or view as flat auto-properties, with no
 * logic besides a shallow copy. Each property has two Column attributes. The project's reflection
 * utilities read one and NPoco reads the other, and both must name the same database column or the
 * two mapping paths would read different data. After the leading GUID, SyncProjectGUID, state and
 * Status columns, each value column is followed by a twin whose name adds the suffix _CAIRS and
 * whose C# type is the same. A row therefore carries two parallel sets of values side by side.
 * Copy gives callers a separate instance they can change without touching the original.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.ConfSetSyncPrimaryKeyApp
{
	/// <summary>
	/// The table or view name is given twice, once for the reflection layer (TableOrView) and once
	/// for NPoco (TableName), and both must stay equal. ExplicitColumns makes NPoco map only
	/// members that carry its own Column attribute. A property added with just the reflection
	/// attribute would be seen by the utilities but skipped by NPoco reads and writes. Serializable
	/// lets the runtime's serializers include the instance. Every property here is a value type or
	/// a string, so no deeper object graph comes along.
	/// </summary>
	[Serializable]
	[TableOrView("ConfSetSyncPrimaryKeyApp")]
	[TableName("ConfSetSyncPrimaryKeyApp")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID is a non-nullable Guid, so it has no way to hold a database NULL. A newly
		/// constructed instance keeps the type's default value until a read or an assignment sets
		/// it. Unlike most columns, it has no _CAIRS twin.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID{get; set;}
			/// <summary>
			/// SyncProjectGUID is also non-nullable and unpaired. A row mapped into this class
			/// therefore always has some Guid here, even if the caller never assigned one.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SyncProjectGUID")]
		[Unique.Lib.NPoco.Column("SyncProjectGUID")]
		public Guid SyncProjectGUID{get; set;}
			/// <summary>
			/// Column names with underscores become property names without them: Processing_State
			/// maps to ProcessingState. The name passed to the attributes is what reaches the
			/// database, so renaming the property alone leaves the mapping unchanged. As a plain
			/// byte, the value is limited to 0 through 255 and cannot be null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Processing_State")]
		[Unique.Lib.NPoco.Column("Processing_State")]
		public byte ProcessingState{get; set;}
			/// <summary>
			/// RecordState follows the same rules as ProcessingState: a byte from 0 to 255, no
			/// null, and no _CAIRS twin.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Record_State")]
		[Unique.Lib.NPoco.Column("Record_State")]
		public byte RecordState{get; set;}
			/// <summary>
			/// Status is the last unpaired column. As a string it can be null, so callers that
			/// compare or format it must allow for that.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public string Status{get; set;}
			/// <summary>
			/// The paired layout starts here. Each column X is followed by X_CAIRS, and the suffix
			/// loses its underscore in the property name: SetMainGUID_CAIRS becomes
			/// SetMainGUIDCAIRS. Both members of a pair are Guid?, so either side can be null on
			/// its own.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]
		[Unique.Lib.NPoco.Column("SetMainGUID")]
		public Guid? SetMainGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetMainGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
		public Guid? SetMainGUIDCAIRS{get; set;}
			/// <summary>
			/// SiteGUID and its twin are nullable. A comparison of the two sides has four cases:
			/// both null, only one null, or both set.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		[Unique.Lib.NPoco.Column("SiteGUID")]
		public Guid? SiteGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SiteGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
		public Guid? SiteGUIDCAIRS{get; set;}
			/// <summary>
			/// Set_Device_Identifier is text. Strings carry no length limit in C#, so any length
			/// bound comes from the database column and not from this class.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier")]
		[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
		public string SetDeviceIdentifier{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Device_Identifier_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
		public string SetDeviceIdentifierCAIRS{get; set;}
			/// <summary>
			/// SwitchGUID and SwitchGUID_CAIRS follow the same nullable Guid pairing as
			/// SetMainGUID.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		[Unique.Lib.NPoco.Column("SwitchGUID")]
		public Guid? SwitchGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SwitchGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
		public Guid? SwitchGUIDCAIRS{get; set;}
			/// <summary>
			/// OrganizationGUID, SubscriberGUID, TCOGuid, SetTemplateGUID and SetTypeGUID each
			/// repeat this pattern: a Guid? value followed by a Guid? twin.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
		public Guid? OrganizationGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
		[Unique.Lib.NPoco.Column("SubscriberGUID")]
		public Guid? SubscriberGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
		public Guid? SubscriberGUIDCAIRS{get; set;}
			/// <summary>
			/// The column TCOGuid uses lowercase "uid", unlike most GUID columns. The attribute
			/// strings keep that exact spelling, so lookups by column name must match it as
			/// written.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("TCOGuid")]
		[Unique.Lib.NPoco.Column("TCOGuid")]
		public Guid? TCOGuid{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("TCOGuid_CAIRS")]
		[Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
		public Guid? TCOGuidCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID")]
		[Unique.Lib.NPoco.Column("SetTemplateGUID")]
		public Guid? SetTemplateGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetTemplateGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
		public Guid? SetTemplateGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID")]
		[Unique.Lib.NPoco.Column("SetTypeGUID")]
		public Guid? SetTypeGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetTypeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
		public Guid? SetTypeGUIDCAIRS{get; set;}
			/// <summary>
			/// PortGUID and the PortDescription pair after it are separate columns. Nothing in this
			/// class keeps the description consistent with the Guid; each is set on its own.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("PortGUID")]
		[Unique.Lib.NPoco.Column("PortGUID")]
		public Guid? PortGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PortGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
		public Guid? PortGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PortDescription")]
		[Unique.Lib.NPoco.Column("PortDescription")]
		public string PortDescription{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PortDescription_CAIRS")]
		[Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
		public string PortDescriptionCAIRS{get; set;}
			/// <summary>
			/// FeatureKeyMapGUID is another nullable Guid pair mapped through both attribute sets.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID")]
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
		public Guid? FeatureKeyMapGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("FeatureKeyMapGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
		public Guid? FeatureKeyMapGUIDCAIRS{get; set;}
			/// <summary>
			/// Trouble_Restoration_Priority is held as text and not as a number, so a value keeps
			/// whatever form the column returns, including leading zeros or letters.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority")]
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
		public string TroubleRestorationPriority{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Trouble_Restoration_Priority_CAIRS")]
		[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
		public string TroubleRestorationPriorityCAIRS{get; set;}
			/// <summary>
			/// IP_Address is a plain string. No parsing or format check happens here, so any text
			/// read from the column is written back unchanged.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("IP_Address")]
		[Unique.Lib.NPoco.Column("IP_Address")]
		public string IPAddress{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("IP_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
		public string IPAddressCAIRS{get; set;}
			/// <summary>
			/// MAC_Address is a string as well, so its separators and letter case stay as stored.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
		[Unique.Lib.NPoco.Column("MAC_Address")]
		public string MACAddress{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("MAC_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
		public string MACAddressCAIRS{get; set;}
			/// <summary>
			/// Set_Misc_1 starts a numbered run that goes to Set_Misc_20, each with its _CAIRS
			/// twin. The digit moves into the property name with the underscores removed:
			/// Set_Misc_12_CAIRS maps to SetMisc12CAIRS.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_1")]
		[Unique.Lib.NPoco.Column("Set_Misc_1")]
		public string SetMisc1{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
		public string SetMisc1CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_2")]
		[Unique.Lib.NPoco.Column("Set_Misc_2")]
		public string SetMisc2{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
		public string SetMisc2CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_3")]
		[Unique.Lib.NPoco.Column("Set_Misc_3")]
		public string SetMisc3{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
		public string SetMisc3CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_4")]
		[Unique.Lib.NPoco.Column("Set_Misc_4")]
		public string SetMisc4{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_4_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
		public string SetMisc4CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_5")]
		[Unique.Lib.NPoco.Column("Set_Misc_5")]
		public string SetMisc5{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_5_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
		public string SetMisc5CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_6")]
		[Unique.Lib.NPoco.Column("Set_Misc_6")]
		public string SetMisc6{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_6_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
		public string SetMisc6CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_7")]
		[Unique.Lib.NPoco.Column("Set_Misc_7")]
		public string SetMisc7{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_7_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
		public string SetMisc7CAIRS{get; set;}
			/// <summary>
			/// SetMisc8 continues the run. All misc columns in it are strings, so null and empty
			/// text stay distinct values.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_8")]
		[Unique.Lib.NPoco.Column("Set_Misc_8")]
		public string SetMisc8{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_8_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
		public string SetMisc8CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_9")]
		[Unique.Lib.NPoco.Column("Set_Misc_9")]
		public string SetMisc9{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_9_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
		public string SetMisc9CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_10")]
		[Unique.Lib.NPoco.Column("Set_Misc_10")]
		public string SetMisc10{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_10_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
		public string SetMisc10CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_11")]
		[Unique.Lib.NPoco.Column("Set_Misc_11")]
		public string SetMisc11{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_11_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
		public string SetMisc11CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_12")]
		[Unique.Lib.NPoco.Column("Set_Misc_12")]
		public string SetMisc12{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_12_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
		public string SetMisc12CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_13")]
		[Unique.Lib.NPoco.Column("Set_Misc_13")]
		public string SetMisc13{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_13_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
		public string SetMisc13CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_14")]
		[Unique.Lib.NPoco.Column("Set_Misc_14")]
		public string SetMisc14{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_14_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
		public string SetMisc14CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_15")]
		[Unique.Lib.NPoco.Column("Set_Misc_15")]
		public string SetMisc15{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_15_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
		public string SetMisc15CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_16")]
		[Unique.Lib.NPoco.Column("Set_Misc_16")]
		public string SetMisc16{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_16_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
		public string SetMisc16CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_17")]
		[Unique.Lib.NPoco.Column("Set_Misc_17")]
		public string SetMisc17{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_17_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
		public string SetMisc17CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_18")]
		[Unique.Lib.NPoco.Column("Set_Misc_18")]
		public string SetMisc18{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_18_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
		public string SetMisc18CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_19")]
		[Unique.Lib.NPoco.Column("Set_Misc_19")]
		public string SetMisc19{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_19_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
		public string SetMisc19CAIRS{get; set;}
			/// <summary>
			/// Set_Misc_20 and its twin end the numbered run. A further misc column needs both
			/// Column attributes to be mapped by both layers.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_20")]
		[Unique.Lib.NPoco.Column("Set_Misc_20")]
		public string SetMisc20{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Misc_20_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
		public string SetMisc20CAIRS{get; set;}
			/// <summary>
			/// Set_Name_In_Switch maps to SetNameInSwitch. Four underscores are dropped, and the
			/// _CAIRS twin adds the suffix after that.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch")]
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
		public string SetNameInSwitch{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Set_Name_In_Switch_CAIRS")]
		[Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
		public string SetNameInSwitchCAIRS{get; set;}
			/// <summary>
			/// Boolean? has three states here. Null (a NULL column) stays distinct from false, so
			/// code that treats a missing value as false must do so on purpose, for example with
			/// GetValueOrDefault.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital")]
		[Unique.Lib.NPoco.Column("Hybrid_Digital")]
		public Boolean? HybridDigital{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital_CAIRS")]
		[Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
		public Boolean? HybridDigitalCAIRS{get; set;}
			/// <summary>
			/// Primary_Number_Button is an int?, so it holds any 32-bit signed value or null. The
			/// later Button_Number is a byte?, so the two button fields differ in range.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button")]
		[Unique.Lib.NPoco.Column("Primary_Number_Button")]
		public int? PrimaryNumberButton{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button_CAIRS")]
		[Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
		public int? PrimaryNumberButtonCAIRS{get; set;}
			/// <summary>
			/// Coverage_Path_1 and Coverage_Path_2 are separate string columns, each paired. Any
			/// ordering between the two paths is not enforced here.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_1")]
		[Unique.Lib.NPoco.Column("Coverage_Path_1")]
		public string CoveragePath1{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
		public string CoveragePath1CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_2")]
		[Unique.Lib.NPoco.Column("Coverage_Path_2")]
		public string CoveragePath2{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Coverage_Path_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
		public string CoveragePath2CAIRS{get; set;}
			/// <summary>
			/// EmergencyResponseLocationGUID is a nullable Guid pair, like the other reference
			/// columns.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("EmergencyResponseLocationGUID")]
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
		public Guid? EmergencyResponseLocationGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("EmergencyResponseLocationGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
		public Guid? EmergencyResponseLocationGUIDCAIRS{get; set;}
			/// <summary>
			/// SetButtonGUID and SetGUID, which follows, are different columns with different
			/// twins. Each maps only to the name in its own attributes.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID")]
		[Unique.Lib.NPoco.Column("SetButtonGUID")]
		public Guid? SetButtonGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetButtonGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
		public Guid? SetButtonGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetGUID")]
		[Unique.Lib.NPoco.Column("SetGUID")]
		public Guid? SetGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SetGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
		public Guid? SetGUIDCAIRS{get; set;}
			/// <summary>
			/// Button_Number is a byte?, so it can hold 0 to 255 or null. A column value of 256
			/// could not be placed in this property, so the database type must fit the byte range.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Button_Number")]
		[Unique.Lib.NPoco.Column("Button_Number")]
		public byte? ButtonNumber{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Button_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
		public byte? ButtonNumberCAIRS{get; set;}
			/// <summary>
			/// Button_Type uses the same byte? range as Button_Number.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Button_Type")]
		[Unique.Lib.NPoco.Column("Button_Type")]
		public byte? ButtonType{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Button_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
		public byte? ButtonTypeCAIRS{get; set;}
			/// <summary>
			/// Button_Channel is a byte?, but the later Channel column is a string. Code that
			/// copies one to the other has to convert, for example by parsing the text into a byte.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
		[Unique.Lib.NPoco.Column("Button_Channel")]
		public byte? ButtonChannel{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Button_Channel_CAIRS")]
		[Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
		public byte? ButtonChannelCAIRS{get; set;}
			/// <summary>
			/// DirectoryLineGUID, NumberPlanListingGUID and PrimaryDirectoryLineListingGUID are
			/// three independent nullable Guid pairs.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
		public Guid? DirectoryLineGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DirectoryLineGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
		public Guid? DirectoryLineGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		public Guid? NumberPlanListingGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
		public Guid? NumberPlanListingGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID")]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
		public Guid? PrimaryDirectoryLineListingGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
		public Guid? PrimaryDirectoryLineListingGUIDCAIRS{get; set;}
			/// <summary>
			/// DirLinePropsGUID and the later DirectoryLinePropertiesGUID have similar names but
			/// are separate columns with separate properties. Code must choose between them by
			/// exact name.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID")]
		[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
		public Guid? DirLinePropsGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DirLinePropsGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
		public Guid? DirLinePropsGUIDCAIRS{get; set;}
			/// <summary>
			/// Trouble_Priority is separate from Trouble_Restoration_Priority above. Both are
			/// strings, each with its own _CAIRS twin.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Trouble_Priority")]
		[Unique.Lib.NPoco.Column("Trouble_Priority")]
		public string TroublePriority{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Trouble_Priority_CAIRS")]
		[Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
		public string TroublePriorityCAIRS{get; set;}
			/// <summary>
			/// Yearly_Audit_Date is a DateTime?, so null stands for a NULL column. A set value
			/// carries both a date part and a time part.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date")]
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
		public DateTime? YearlyAuditDate{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Yearly_Audit_Date_CAIRS")]
		[Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
		public DateTime? YearlyAuditDateCAIRS{get; set;}
			/// <summary>
			/// Install_Date follows the same nullable DateTime pairing as Yearly_Audit_Date.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Install_Date")]
		[Unique.Lib.NPoco.Column("Install_Date")]
		public DateTime? InstallDate{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Install_Date_CAIRS")]
		[Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
		public DateTime? InstallDateCAIRS{get; set;}
			/// <summary>
			/// Personnel, Job_Description, Office_Symbol and Contact_Phone_Number are all string
			/// pairs. The phone number is text, so a leading plus sign or zeros are kept.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Personnel")]
		[Unique.Lib.NPoco.Column("Personnel")]
		public string Personnel{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Personnel_CAIRS")]
		[Unique.Lib.NPoco.Column("Personnel_CAIRS")]
		public string PersonnelCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Job_Description")]
		[Unique.Lib.NPoco.Column("Job_Description")]
		public string JobDescription{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Job_Description_CAIRS")]
		[Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
		public string JobDescriptionCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Office_Symbol")]
		[Unique.Lib.NPoco.Column("Office_Symbol")]
		public string OfficeSymbol{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Office_Symbol_CAIRS")]
		[Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
		public string OfficeSymbolCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
		public string ContactPhoneNumber{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Contact_Phone_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
		public string ContactPhoneNumberCAIRS{get; set;}
			/// <summary>
			/// Key_Word maps to KeyWord, following the usual rule that underscores are dropped.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Key_Word")]
		[Unique.Lib.NPoco.Column("Key_Word")]
		public string KeyWord{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Key_Word_CAIRS")]
		[Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
		public string KeyWordCAIRS{get; set;}
			/// <summary>
			/// Public_Display_Name, Private_Display_Name and Long_Display_Name are three separate
			/// string pairs. Nothing here keeps them consistent with each other.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Public_Display_Name")]
		[Unique.Lib.NPoco.Column("Public_Display_Name")]
		public string PublicDisplayName{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Public_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
		public string PublicDisplayNameCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Private_Display_Name")]
		[Unique.Lib.NPoco.Column("Private_Display_Name")]
		public string PrivateDisplayName{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Private_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
		public string PrivateDisplayNameCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Long_Display_Name")]
		[Unique.Lib.NPoco.Column("Long_Display_Name")]
		public string LongDisplayName{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Long_Display_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
		public string LongDisplayNameCAIRS{get; set;}
			/// <summary>
			/// Publishing is a byte?, so it can hold a small code from 0 to 255 or null rather than
			/// text.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Publishing")]
		[Unique.Lib.NPoco.Column("Publishing")]
		public byte? Publishing{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Publishing_CAIRS")]
		[Unique.Lib.NPoco.Column("Publishing_CAIRS")]
		public byte? PublishingCAIRS{get; set;}
			/// <summary>
			/// Alt_Number is a string despite its name, so a value such as 0123 keeps its leading
			/// zero.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Alt_Number")]
		[Unique.Lib.NPoco.Column("Alt_Number")]
		public string AltNumber{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Alt_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
		public string AltNumberCAIRS{get; set;}
			/// <summary>
			/// Directory_Misc_1 starts a run that ends at Directory_Misc_10. It follows the same
			/// digit-and-suffix naming as the Set_Misc run: Directory_Misc_10_CAIRS maps to
			/// DirectoryMisc10CAIRS.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1")]
		[Unique.Lib.NPoco.Column("Directory_Misc_1")]
		public string DirectoryMisc1{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
		public string DirectoryMisc1CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2")]
		[Unique.Lib.NPoco.Column("Directory_Misc_2")]
		public string DirectoryMisc2{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
		public string DirectoryMisc2CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3")]
		[Unique.Lib.NPoco.Column("Directory_Misc_3")]
		public string DirectoryMisc3{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
		public string DirectoryMisc3CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4")]
		[Unique.Lib.NPoco.Column("Directory_Misc_4")]
		public string DirectoryMisc4{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_4_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
		public string DirectoryMisc4CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5")]
		[Unique.Lib.NPoco.Column("Directory_Misc_5")]
		public string DirectoryMisc5{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_5_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
		public string DirectoryMisc5CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6")]
		[Unique.Lib.NPoco.Column("Directory_Misc_6")]
		public string DirectoryMisc6{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_6_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
		public string DirectoryMisc6CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7")]
		[Unique.Lib.NPoco.Column("Directory_Misc_7")]
		public string DirectoryMisc7{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_7_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
		public string DirectoryMisc7CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8")]
		[Unique.Lib.NPoco.Column("Directory_Misc_8")]
		public string DirectoryMisc8{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_8_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
		public string DirectoryMisc8CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9")]
		[Unique.Lib.NPoco.Column("Directory_Misc_9")]
		public string DirectoryMisc9{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_9_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
		public string DirectoryMisc9CAIRS{get; set;}
			/// <summary>
			/// Directory_Misc_10 closes that run. Its twin is the last Directory_Misc property.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10")]
		[Unique.Lib.NPoco.Column("Directory_Misc_10")]
		public string DirectoryMisc10{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Directory_Misc_10_CAIRS")]
		[Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
		public string DirectoryMisc10CAIRS{get; set;}
			/// <summary>
			/// Call_Appearance_Number is a byte?, limited to 0 to 255 or null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number")]
		[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
		public byte? CallAppearanceNumber{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Call_Appearance_Number_CAIRS")]
		[Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
		public byte? CallAppearanceNumberCAIRS{get; set;}
			/// <summary>
			/// Active_Or_Suspended is a byte? and not a bool, so the column can hold more than two
			/// distinct values, plus null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended")]
		[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
		public byte? ActiveOrSuspended{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Active_Or_Suspended_CAIRS")]
		[Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
		public byte? ActiveOrSuspendedCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DirectoryLinePropertiesGUID")]
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
		public Guid? DirectoryLinePropertiesGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DirectoryLinePropertiesGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
		public Guid? DirectoryLinePropertiesGUIDCAIRS{get; set;}
			/// <summary>
			/// ClassOfService has three Guid columns: the plain one, a Data one and a Voice one.
			/// Each has its own twin, so six properties cover this group.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
		public Guid? ClassOfServiceGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
		public Guid? ClassOfServiceGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceDataGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
		public Guid? ClassOfServiceDataGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceDataGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
		public Guid? ClassOfServiceDataGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceVoiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
		public Guid? ClassOfServiceVoiceGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfServiceVoiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
		public Guid? ClassOfServiceVoiceGUIDCAIRS{get; set;}
			/// <summary>
			/// ClassOfRestriction repeats the same three-way split (plain, Data, Voice), again with
			/// a twin for each.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
		public Guid? ClassOfRestrictionGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
		public Guid? ClassOfRestrictionGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionDataGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
		public Guid? ClassOfRestrictionDataGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionDataGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
		public Guid? ClassOfRestrictionDataGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionVoiceGUID")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
		public Guid? ClassOfRestrictionVoiceGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
		public Guid? ClassOfRestrictionVoiceGUIDCAIRS{get; set;}
			/// <summary>
			/// SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID are two slots, each a
			/// nullable Guid pair. The digit sits inside the column name rather than at its end.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup1GUID")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
		public Guid? SwitchSpeedDialGroup1GUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
		public Guid? SwitchSpeedDialGroup1GUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup2GUID")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
		public Guid? SwitchSpeedDialGroup2GUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
		public Guid? SwitchSpeedDialGroup2GUIDCAIRS{get; set;}
			/// <summary>
			/// Customer_Group and Customer_SubGroup are separate string pairs. A subgroup value is
			/// not checked against its group here.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Customer_Group")]
		[Unique.Lib.NPoco.Column("Customer_Group")]
		public string CustomerGroup{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Customer_Group_CAIRS")]
		[Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
		public string CustomerGroupCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup")]
		[Unique.Lib.NPoco.Column("Customer_SubGroup")]
		public string CustomerSubGroup{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Customer_SubGroup_CAIRS")]
		[Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
		public string CustomerSubGroupCAIRS{get; set;}
			/// <summary>
			/// CXGRP has no underscore, so the property name equals the column name. Only the twin
			/// changes: CXGRP_CAIRS maps to CXGRPCAIRS.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CXGRP")]
		[Unique.Lib.NPoco.Column("CXGRP")]
		public string CXGRP{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CXGRP_CAIRS")]
		[Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
		public string CXGRPCAIRS{get; set;}
			/// <summary>
			/// RAX is an int?, so it holds any 32-bit signed value or null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("RAX")]
		[Unique.Lib.NPoco.Column("RAX")]
		public int? RAX{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("RAX_CAIRS")]
		[Unique.Lib.NPoco.Column("RAX_CAIRS")]
		public int? RAXCAIRS{get; set;}
			/// <summary>
			/// Ring_Type is held as text.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Ring_Type")]
		[Unique.Lib.NPoco.Column("Ring_Type")]
		public string RingType{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Ring_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
		public string RingTypeCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Password")]
		[Unique.Lib.NPoco.Column("Password")]
		public string Password{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Password_CAIRS")]
		[Unique.Lib.NPoco.Column("Password_CAIRS")]
		public string PasswordCAIRS{get; set;}
			/// <summary>
			/// Profile is a string pair like the columns around it.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Profile")]
		[Unique.Lib.NPoco.Column("Profile")]
		public string Profile{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Profile_CAIRS")]
		[Unique.Lib.NPoco.Column("Profile_CAIRS")]
		public string ProfileCAIRS{get; set;}
			/// <summary>
			/// FeaturePackageGUID is a nullable Guid pair, mapped the same way as the other
			/// reference columns.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("FeaturePackageGUID")]
		[Unique.Lib.NPoco.Column("FeaturePackageGUID")]
		public Guid? FeaturePackageGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("FeaturePackageGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
		public Guid? FeaturePackageGUIDCAIRS{get; set;}
			/// <summary>
			/// ILNATT, like CXGRP, keeps its column name as the property name, and its twin only
			/// drops the suffix underscore.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("ILNATT")]
		[Unique.Lib.NPoco.Column("ILNATT")]
		public string ILNATT{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("ILNATT_CAIRS")]
		[Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
		public string ILNATTCAIRS{get; set;}
			/// <summary>
			/// Zone and Key_Dial_Tone_Feature are string pairs mapped like the columns above.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Zone")]
		[Unique.Lib.NPoco.Column("Zone")]
		public string Zone{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Zone_CAIRS")]
		[Unique.Lib.NPoco.Column("Zone_CAIRS")]
		public string ZoneCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Key_Dial_Tone_Feature")]
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
		public string KeyDialToneFeature{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Key_Dial_Tone_Feature_CAIRS")]
		[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
		public string KeyDialToneFeatureCAIRS{get; set;}
			/// <summary>
			/// COSNameGUID and CORNameGUID are separate from the ClassOfService and
			/// ClassOfRestriction Guids above. They are mapped independently, so setting one group
			/// does not change the other.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("COSNameGUID")]
		[Unique.Lib.NPoco.Column("COSNameGUID")]
		public Guid? COSNameGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("COSNameGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
		public Guid? COSNameGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CORNameGUID")]
		[Unique.Lib.NPoco.Column("CORNameGUID")]
		public Guid? CORNameGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CORNameGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
		public Guid? CORNameGUIDCAIRS{get; set;}
			/// <summary>
			/// Hunt is a separate column from the later Switch_Hunt_Group. Both are strings, each
			/// with its own twin.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Hunt")]
		[Unique.Lib.NPoco.Column("Hunt")]
		public string Hunt{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Hunt_CAIRS")]
		[Unique.Lib.NPoco.Column("Hunt_CAIRS")]
		public string HuntCAIRS{get; set;}
			/// <summary>
			/// The SIP_ columns keep the uppercase prefix in the property name: SIP_Client_Type
			/// maps to SIPClientType, and SIP_Client_Type_CAIRS maps to SIPClientTypeCAIRS.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SIP_Client_Type")]
		[Unique.Lib.NPoco.Column("SIP_Client_Type")]
		public string SIPClientType{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Client_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
		public string SIPClientTypeCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_EP_Name")]
		[Unique.Lib.NPoco.Column("SIP_EP_Name")]
		public string SIPEPName{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_EP_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
		public string SIPEPNameCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_VMG_Name")]
		[Unique.Lib.NPoco.Column("SIP_VMG_Name")]
		public string SIPVMGName{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_VMG_Name_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
		public string SIPVMGNameCAIRS{get; set;}
			/// <summary>
			/// SIP_DN and the later SIP_Group_DN are distinct string pairs, kept apart by their
			/// full names.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SIP_DN")]
		[Unique.Lib.NPoco.Column("SIP_DN")]
		public string SIPDN{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_DN_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
		public string SIPDNCAIRS{get; set;}
			/// <summary>
			/// SIP_Time_Zone is stored as text. No conversion to a time zone object happens here,
			/// so any string round-trips unchanged.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SIP_Time_Zone")]
		[Unique.Lib.NPoco.Column("SIP_Time_Zone")]
		public string SIPTimeZone{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Time_Zone_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
		public string SIPTimeZoneCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Location")]
		[Unique.Lib.NPoco.Column("SIP_Location")]
		public string SIPLocation{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Location_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
		public string SIPLocationCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Package")]
		[Unique.Lib.NPoco.Column("SIP_Package")]
		public string SIPPackage{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Package_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
		public string SIPPackageCAIRS{get; set;}
			/// <summary>
			/// SIP_URI is a plain string. No URI parsing or validation happens in this class.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SIP_URI")]
		[Unique.Lib.NPoco.Column("SIP_URI")]
		public string SIPURI{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_URI_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
		public string SIPURICAIRS{get; set;}
			/// <summary>
			/// SIP_Sub_Domain and SIP_Group_Type follow the same string pairing.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("SIP_Sub_Domain")]
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
		public string SIPSubDomain{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Sub_Domain_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
		public string SIPSubDomainCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Group_DN")]
		[Unique.Lib.NPoco.Column("SIP_Group_DN")]
		public string SIPGroupDN{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Group_DN_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
		public string SIPGroupDNCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Group_Type")]
		[Unique.Lib.NPoco.Column("SIP_Group_Type")]
		public string SIPGroupType{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("SIP_Group_Type_CAIRS")]
		[Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
		public string SIPGroupTypeCAIRS{get; set;}
			/// <summary>
			/// CICM_User and Enterprise are string pairs mapped like the columns above.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CICM_User")]
		[Unique.Lib.NPoco.Column("CICM_User")]
		public string CICMUser{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CICM_User_CAIRS")]
		[Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
		public string CICMUserCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Enterprise")]
		[Unique.Lib.NPoco.Column("Enterprise")]
		public string Enterprise{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Enterprise_CAIRS")]
		[Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
		public string EnterpriseCAIRS{get; set;}
			/// <summary>
			/// LineClassCodeGUID and DataLineClassCodeGUID are two separate nullable Guid pairs.
			/// The second one carries the Data prefix.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID")]
		[Unique.Lib.NPoco.Column("LineClassCodeGUID")]
		public Guid? LineClassCodeGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
		public Guid? LineClassCodeGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID")]
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
		public Guid? DataLineClassCodeGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
		public Guid? DataLineClassCodeGUIDCAIRS{get; set;}
			/// <summary>
			/// Switch_Hunt_Group maps to SwitchHuntGroup, with underscores dropped as elsewhere.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group")]
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
		public string SwitchHuntGroup{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Switch_Hunt_Group_CAIRS")]
		[Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
		public string SwitchHuntGroupCAIRS{get; set;}
			/// <summary>
			/// LHK, FDN, DES, LNRS and LPK are short text columns. Each keeps its column name as
			/// the property name, and each twin drops the suffix underscore.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("LHK")]
		[Unique.Lib.NPoco.Column("LHK")]
		public string LHK{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LHK_CAIRS")]
		[Unique.Lib.NPoco.Column("LHK_CAIRS")]
		public string LHKCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("FDN")]
		[Unique.Lib.NPoco.Column("FDN")]
		public string FDN{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("FDN_CAIRS")]
		[Unique.Lib.NPoco.Column("FDN_CAIRS")]
		public string FDNCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DES")]
		[Unique.Lib.NPoco.Column("DES")]
		public string DES{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("DES_CAIRS")]
		[Unique.Lib.NPoco.Column("DES_CAIRS")]
		public string DESCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LNRS")]
		[Unique.Lib.NPoco.Column("LNRS")]
		public string LNRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LNRS_CAIRS")]
		[Unique.Lib.NPoco.Column("LNRS_CAIRS")]
		public string LNRSCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LPK")]
		[Unique.Lib.NPoco.Column("LPK")]
		public string LPK{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LPK_CAIRS")]
		[Unique.Lib.NPoco.Column("LPK_CAIRS")]
		public string LPKCAIRS{get; set;}
			/// <summary>
			/// RCO is a byte? and not a string like its short-named neighbours, so its values are
			/// limited to 0 to 255 or null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("RCO")]
		[Unique.Lib.NPoco.Column("RCO")]
		public byte? RCO{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("RCO_CAIRS")]
		[Unique.Lib.NPoco.Column("RCO_CAIRS")]
		public byte? RCOCAIRS{get; set;}
			/// <summary>
			/// AST is a string pair. The IAPG column that follows is a byte? pair, so neighbouring
			/// short names do not share one type.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("AST")]
		[Unique.Lib.NPoco.Column("AST")]
		public string AST{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("AST_CAIRS")]
		[Unique.Lib.NPoco.Column("AST_CAIRS")]
		public string ASTCAIRS{get; set;}
			/// <summary>
			/// IAPG is limited to 0 to 255 or null.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("IAPG")]
		[Unique.Lib.NPoco.Column("IAPG")]
		public byte? IAPG{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("IAPG_CAIRS")]
		[Unique.Lib.NPoco.Column("IAPG_CAIRS")]
		public byte? IAPGCAIRS{get; set;}
			/// <summary>
			/// VoiceMail is stored as text.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("VoiceMail")]
		[Unique.Lib.NPoco.Column("VoiceMail")]
		public string VoiceMail{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("VoiceMail_CAIRS")]
		[Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
		public string VoiceMailCAIRS{get; set;}
			/// <summary>
			/// CallPickUpGroupMemberGUID and CallPickUpGroupGUID are separate Guid pairs, one for
			/// the member and one for the group. A row can carry both.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
		public Guid? CallPickUpGroupMemberGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupMemberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
		public Guid? CallPickUpGroupMemberGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
		public Guid? CallPickUpGroupGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CallPickUpGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
		public Guid? CallPickUpGroupGUIDCAIRS{get; set;}
			/// <summary>
			/// CPU_Options is separate from the later generic Options column. Both are string
			/// pairs.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("CPU_Options")]
		[Unique.Lib.NPoco.Column("CPU_Options")]
		public string CPUOptions{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("CPU_Options_CAIRS")]
		[Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
		public string CPUOptionsCAIRS{get; set;}
			/// <summary>
			/// IntercomGroupMemberGUID and IntercomGroupGUID split member and group the same way
			/// the call pick-up columns do. Intercom_Address adds a string pair next to them.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("IntercomGroupMemberGUID")]
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
		public Guid? IntercomGroupMemberGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("IntercomGroupMemberGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
		public Guid? IntercomGroupMemberGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID")]
		[Unique.Lib.NPoco.Column("IntercomGroupGUID")]
		public Guid? IntercomGroupGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("IntercomGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
		public Guid? IntercomGroupGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Intercom_Address")]
		[Unique.Lib.NPoco.Column("Intercom_Address")]
		public string IntercomAddress{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Intercom_Address_CAIRS")]
		[Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
		public string IntercomAddressCAIRS{get; set;}
			/// <summary>
			/// AcdGroupGUID is spelled with a mixed-case Acd in both the column and the property,
			/// and its twin keeps that spelling.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("AcdGroupGUID")]
		[Unique.Lib.NPoco.Column("AcdGroupGUID")]
		public Guid? AcdGroupGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("AcdGroupGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
		public Guid? AcdGroupGUIDCAIRS{get; set;}
			/// <summary>
			/// Options is a general string pair, distinct from CPU_Options.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Options")]
		[Unique.Lib.NPoco.Column("Options")]
		public string Options{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Options_CAIRS")]
		[Unique.Lib.NPoco.Column("Options_CAIRS")]
		public string OptionsCAIRS{get; set;}
			/// <summary>
			/// LCC is a string pair, separate from LineClassCodeGUID above, which is a Guid column.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("LCC")]
		[Unique.Lib.NPoco.Column("LCC")]
		public string LCC{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("LCC_CAIRS")]
		[Unique.Lib.NPoco.Column("LCC_CAIRS")]
		public string LCCCAIRS{get; set;}
			/// <summary>
			/// Expansion_Module is typed Guid? even though its name does not end in GUID. The
			/// declared type, not the name, decides what the mapper reads.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Expansion_Module")]
		[Unique.Lib.NPoco.Column("Expansion_Module")]
		public Guid? ExpansionModule{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_CAIRS")]
		[Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
		public Guid? ExpansionModuleCAIRS{get; set;}
			/// <summary>
			/// Expansion_Module_Count is an int?, so null is not the same as a count of zero.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_Count")]
		[Unique.Lib.NPoco.Column("Expansion_Module_Count")]
		public int? ExpansionModuleCount{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Expansion_Module_Count_CAIRS")]
		[Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
		public int? ExpansionModuleCountCAIRS{get; set;}
			/// <summary>
			/// BuildingGUID is a nullable Guid pair. Floor, Room and Jack after it are free text,
			/// so a value such as 2A or B-12 is kept as written.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
		[Unique.Lib.NPoco.Column("BuildingGUID")]
		public Guid? BuildingGUID{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("BuildingGUID_CAIRS")]
		[Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
		public Guid? BuildingGUIDCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Floor")]
		[Unique.Lib.NPoco.Column("Floor")]
		public string Floor{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Floor_CAIRS")]
		[Unique.Lib.NPoco.Column("Floor_CAIRS")]
		public string FloorCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Room")]
		[Unique.Lib.NPoco.Column("Room")]
		public string Room{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Room_CAIRS")]
		[Unique.Lib.NPoco.Column("Room_CAIRS")]
		public string RoomCAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Jack")]
		[Unique.Lib.NPoco.Column("Jack")]
		public string Jack{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Jack_CAIRS")]
		[Unique.Lib.NPoco.Column("Jack_CAIRS")]
		public string JackCAIRS{get; set;}
			/// <summary>
			/// Connectivity_Misc_1 through Connectivity_Misc_3 form a short numbered run, named the
			/// same way as the other misc runs.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
		public string ConnectivityMisc1{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_1_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
		public string ConnectivityMisc1CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
		public string ConnectivityMisc2{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_2_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
		public string ConnectivityMisc2CAIRS{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
		public string ConnectivityMisc3{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Connectivity_Misc_3_CAIRS")]
		[Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
		public string ConnectivityMisc3CAIRS{get; set;}
			/// <summary>
			/// BFTN is a string pair whose property name equals its column name.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("BFTN")]
		[Unique.Lib.NPoco.Column("BFTN")]
		public string BFTN{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("BFTN_CAIRS")]
		[Unique.Lib.NPoco.Column("BFTN_CAIRS")]
		public string BFTNCAIRS{get; set;}
			/// <summary>
			/// Channel is a string, unlike the byte? Button_Channel, so copying between them needs
			/// an explicit conversion.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("Channel")]
		[Unique.Lib.NPoco.Column("Channel")]
		public string Channel{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("Channel_CAIRS")]
		[Unique.Lib.NPoco.Column("Channel_CAIRS")]
		public string ChannelCAIRS{get; set;}
			/// <summary>
			/// PrimaryExtension is the last pair. A column added after it needs both Column
			/// attributes and a _CAIRS twin to keep the layout intact.
			/// </summary>
			[Unique.Utilities.DTO.Reflection.Column("PrimaryExtension")]
		[Unique.Lib.NPoco.Column("PrimaryExtension")]
		public string PrimaryExtension{get; set;}
			[Unique.Utilities.DTO.Reflection.Column("PrimaryExtension_CAIRS")]
		[Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
		public string PrimaryExtensionCAIRS{get; set;}

		/// <summary>
		/// Copy returns a shallow clone of every backing field. All properties are value types,
		/// nullable value types or immutable strings, so assigning a property on the copy leaves
		/// the original's value as it was.
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone returns object, so the cast is required. The clone has the same
			// runtime type as this instance, so for a subclass it is still a DTOBasic and the cast
			// succeeds.
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
