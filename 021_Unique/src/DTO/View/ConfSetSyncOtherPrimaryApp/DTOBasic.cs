/*
 * Maps one row of the ConfSetSyncOtherPrimaryApp view into a serializable object whose properties
 * are filled and read by column name. Each property carries two column attributes with the same
 * name: one from the DTO reflection library and one from the NPoco library. Both mappers therefore
 * resolve the same property for a given column. GUID, SyncProjectGUID, Processing_State,
 * Record_State and Status come first with no counterpart. The remaining columns come in pairs: a
 * plain column followed by its _CAIRS column of matching type, which lets one row hold two values
 * side by side. Copy is the only method; it duplicates a loaded row without touching the database.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.ConfSetSyncOtherPrimaryApp
{
	/// <summary>View for CUtil DTOs</summary>
	/// <remarks>This file is generated</remarks>
	[Serializable]
	[TableOrView("ConfSetSyncOtherPrimaryApp")]
	[TableName("ConfSetSyncOtherPrimaryApp")]
	[ExplicitColumns]
		public class DTOBasic : IDTOBase, GUIDField
		{
			/// <summary>Database Column GUID</summary>
			[Reflection.Column("GUID")]
			[Unique.Lib.NPoco.Column("GUID")]
			public Guid GUID { get; set; }
			/// <summary>Database Column SyncProjectGUID</summary>
			[Reflection.Column("SyncProjectGUID")]
			[Unique.Lib.NPoco.Column("SyncProjectGUID")]
			public Guid SyncProjectGUID { get; set; }
			/// <summary>Database Column Processing_State</summary>
			[Reflection.Column("Processing_State")]
			[Unique.Lib.NPoco.Column("Processing_State")]
			public byte ProcessingState { get; set; }
			/// <summary>Database Column Record_State</summary>
			[Reflection.Column("Record_State")]
			[Unique.Lib.NPoco.Column("Record_State")]
			public byte RecordState { get; set; }
			/// <summary>Database Column Status</summary>
			[Reflection.Column("Status")]
			[Unique.Lib.NPoco.Column("Status")]
			public String Status { get; set; }
			/// <summary>Database Column SetMainGUID</summary>
			[Reflection.Column("SetMainGUID")]
			[Unique.Lib.NPoco.Column("SetMainGUID")]
			public Nullable<Guid> SetMainGUID { get; set; }
			/// <summary>Database Column SetMainGUID_CAIRS</summary>
			[Reflection.Column("SetMainGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SetMainGUID_CAIRS")]
			public Nullable<Guid> SetMainGUIDCAIRS { get; set; }
			/// <summary>Database Column SiteGUID</summary>
			[Reflection.Column("SiteGUID")]
			[Unique.Lib.NPoco.Column("SiteGUID")]
			public Nullable<Guid> SiteGUID { get; set; }
			/// <summary>Database Column SiteGUID_CAIRS</summary>
			[Reflection.Column("SiteGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SiteGUID_CAIRS")]
			public Nullable<Guid> SiteGUIDCAIRS { get; set; }
			/// <summary>Database Column Set_Device_Identifier</summary>
			[Reflection.Column("Set_Device_Identifier")]
			[Unique.Lib.NPoco.Column("Set_Device_Identifier")]
			public String SetDeviceIdentifier { get; set; }
			/// <summary>Database Column Set_Device_Identifier_CAIRS</summary>
			[Reflection.Column("Set_Device_Identifier_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Device_Identifier_CAIRS")]
			public String SetDeviceIdentifierCAIRS { get; set; }
			/// <summary>Database Column SwitchGUID</summary>
			[Reflection.Column("SwitchGUID")]
			[Unique.Lib.NPoco.Column("SwitchGUID")]
			public Nullable<Guid> SwitchGUID { get; set; }
			/// <summary>Database Column SwitchGUID_CAIRS</summary>
			[Reflection.Column("SwitchGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SwitchGUID_CAIRS")]
			public Nullable<Guid> SwitchGUIDCAIRS { get; set; }
			/// <summary>Database Column OrganizationGUID</summary>
			[Reflection.Column("OrganizationGUID")]
			[Unique.Lib.NPoco.Column("OrganizationGUID")]
			public Nullable<Guid> OrganizationGUID { get; set; }
			/// <summary>Database Column OrganizationGUID_CAIRS</summary>
			[Reflection.Column("OrganizationGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("OrganizationGUID_CAIRS")]
			public Nullable<Guid> OrganizationGUIDCAIRS { get; set; }
			/// <summary>Database Column SubscriberGUID</summary>
			[Reflection.Column("SubscriberGUID")]
			[Unique.Lib.NPoco.Column("SubscriberGUID")]
			public Nullable<Guid> SubscriberGUID { get; set; }
			/// <summary>Database Column SubscriberGUID_CAIRS</summary>
			[Reflection.Column("SubscriberGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SubscriberGUID_CAIRS")]
			public Nullable<Guid> SubscriberGUIDCAIRS { get; set; }
			/// <summary>Database Column TCOGuid</summary>
			[Reflection.Column("TCOGuid")]
			[Unique.Lib.NPoco.Column("TCOGuid")]
			public Nullable<Guid> TCOGuid { get; set; }
			/// <summary>Database Column TCOGuid_CAIRS</summary>
			[Reflection.Column("TCOGuid_CAIRS")]
			[Unique.Lib.NPoco.Column("TCOGuid_CAIRS")]
			public Nullable<Guid> TCOGuidCAIRS { get; set; }
			/// <summary>Database Column SetTemplateGUID</summary>
			[Reflection.Column("SetTemplateGUID")]
			[Unique.Lib.NPoco.Column("SetTemplateGUID")]
			public Nullable<Guid> SetTemplateGUID { get; set; }
			/// <summary>Database Column SetTemplateGUID_CAIRS</summary>
			[Reflection.Column("SetTemplateGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SetTemplateGUID_CAIRS")]
			public Nullable<Guid> SetTemplateGUIDCAIRS { get; set; }
			/// <summary>Database Column SetTypeGUID</summary>
			[Reflection.Column("SetTypeGUID")]
			[Unique.Lib.NPoco.Column("SetTypeGUID")]
			public Nullable<Guid> SetTypeGUID { get; set; }
			/// <summary>Database Column SetTypeGUID_CAIRS</summary>
			[Reflection.Column("SetTypeGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SetTypeGUID_CAIRS")]
			public Nullable<Guid> SetTypeGUIDCAIRS { get; set; }
			/// <summary>Database Column PortGUID</summary>
			[Reflection.Column("PortGUID")]
			[Unique.Lib.NPoco.Column("PortGUID")]
			public Nullable<Guid> PortGUID { get; set; }
			/// <summary>Database Column PortGUID_CAIRS</summary>
			[Reflection.Column("PortGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("PortGUID_CAIRS")]
			public Nullable<Guid> PortGUIDCAIRS { get; set; }
			/// <summary>Database Column PortDescription</summary>
			[Reflection.Column("PortDescription")]
			[Unique.Lib.NPoco.Column("PortDescription")]
			public String PortDescription { get; set; }
			/// <summary>Database Column PortDescription_CAIRS</summary>
			[Reflection.Column("PortDescription_CAIRS")]
			[Unique.Lib.NPoco.Column("PortDescription_CAIRS")]
			public String PortDescriptionCAIRS { get; set; }
			/// <summary>Database Column FeatureKeyMapGUID</summary>
			[Reflection.Column("FeatureKeyMapGUID")]
			[Unique.Lib.NPoco.Column("FeatureKeyMapGUID")]
			public Nullable<Guid> FeatureKeyMapGUID { get; set; }
			/// <summary>Database Column FeatureKeyMapGUID_CAIRS</summary>
			[Reflection.Column("FeatureKeyMapGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("FeatureKeyMapGUID_CAIRS")]
			public Nullable<Guid> FeatureKeyMapGUIDCAIRS { get; set; }
			/// <summary>Database Column Trouble_Restoration_Priority</summary>
			[Reflection.Column("Trouble_Restoration_Priority")]
			[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority")]
			public String TroubleRestorationPriority { get; set; }
			/// <summary>Database Column Trouble_Restoration_Priority_CAIRS</summary>
			[Reflection.Column("Trouble_Restoration_Priority_CAIRS")]
			[Unique.Lib.NPoco.Column("Trouble_Restoration_Priority_CAIRS")]
			public String TroubleRestorationPriorityCAIRS { get; set; }
			/// <summary>Database Column IP_Address</summary>
			[Reflection.Column("IP_Address")]
			[Unique.Lib.NPoco.Column("IP_Address")]
			public String IPAddress { get; set; }
			/// <summary>Database Column IP_Address_CAIRS</summary>
			[Reflection.Column("IP_Address_CAIRS")]
			[Unique.Lib.NPoco.Column("IP_Address_CAIRS")]
			public String IPAddressCAIRS { get; set; }
			/// <summary>Database Column MAC_Address</summary>
			[Reflection.Column("MAC_Address")]
			[Unique.Lib.NPoco.Column("MAC_Address")]
			public String MACAddress { get; set; }
			/// <summary>Database Column MAC_Address_CAIRS</summary>
			[Reflection.Column("MAC_Address_CAIRS")]
			[Unique.Lib.NPoco.Column("MAC_Address_CAIRS")]
			public String MACAddressCAIRS { get; set; }
			/// <summary>Database Column Set_Misc_1</summary>
			[Reflection.Column("Set_Misc_1")]
			[Unique.Lib.NPoco.Column("Set_Misc_1")]
			public String SetMisc1 { get; set; }
			/// <summary>Database Column Set_Misc_1_CAIRS</summary>
			[Reflection.Column("Set_Misc_1_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_1_CAIRS")]
			public String SetMisc1CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_2</summary>
			[Reflection.Column("Set_Misc_2")]
			[Unique.Lib.NPoco.Column("Set_Misc_2")]
			public String SetMisc2 { get; set; }
			/// <summary>Database Column Set_Misc_2_CAIRS</summary>
			[Reflection.Column("Set_Misc_2_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_2_CAIRS")]
			public String SetMisc2CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_3</summary>
			[Reflection.Column("Set_Misc_3")]
			[Unique.Lib.NPoco.Column("Set_Misc_3")]
			public String SetMisc3 { get; set; }
			/// <summary>Database Column Set_Misc_3_CAIRS</summary>
			[Reflection.Column("Set_Misc_3_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_3_CAIRS")]
			public String SetMisc3CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_4</summary>
			[Reflection.Column("Set_Misc_4")]
			[Unique.Lib.NPoco.Column("Set_Misc_4")]
			public String SetMisc4 { get; set; }
			/// <summary>Database Column Set_Misc_4_CAIRS</summary>
			[Reflection.Column("Set_Misc_4_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_4_CAIRS")]
			public String SetMisc4CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_5</summary>
			[Reflection.Column("Set_Misc_5")]
			[Unique.Lib.NPoco.Column("Set_Misc_5")]
			public String SetMisc5 { get; set; }
			/// <summary>Database Column Set_Misc_5_CAIRS</summary>
			[Reflection.Column("Set_Misc_5_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_5_CAIRS")]
			public String SetMisc5CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_6</summary>
			[Reflection.Column("Set_Misc_6")]
			[Unique.Lib.NPoco.Column("Set_Misc_6")]
			public String SetMisc6 { get; set; }
			/// <summary>Database Column Set_Misc_6_CAIRS</summary>
			[Reflection.Column("Set_Misc_6_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_6_CAIRS")]
			public String SetMisc6CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_7</summary>
			[Reflection.Column("Set_Misc_7")]
			[Unique.Lib.NPoco.Column("Set_Misc_7")]
			public String SetMisc7 { get; set; }
			/// <summary>Database Column Set_Misc_7_CAIRS</summary>
			[Reflection.Column("Set_Misc_7_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_7_CAIRS")]
			public String SetMisc7CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_8</summary>
			[Reflection.Column("Set_Misc_8")]
			[Unique.Lib.NPoco.Column("Set_Misc_8")]
			public String SetMisc8 { get; set; }
			/// <summary>Database Column Set_Misc_8_CAIRS</summary>
			[Reflection.Column("Set_Misc_8_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_8_CAIRS")]
			public String SetMisc8CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_9</summary>
			[Reflection.Column("Set_Misc_9")]
			[Unique.Lib.NPoco.Column("Set_Misc_9")]
			public String SetMisc9 { get; set; }
			/// <summary>Database Column Set_Misc_9_CAIRS</summary>
			[Reflection.Column("Set_Misc_9_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_9_CAIRS")]
			public String SetMisc9CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_10</summary>
			[Reflection.Column("Set_Misc_10")]
			[Unique.Lib.NPoco.Column("Set_Misc_10")]
			public String SetMisc10 { get; set; }
			/// <summary>Database Column Set_Misc_10_CAIRS</summary>
			[Reflection.Column("Set_Misc_10_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_10_CAIRS")]
			public String SetMisc10CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_11</summary>
			[Reflection.Column("Set_Misc_11")]
			[Unique.Lib.NPoco.Column("Set_Misc_11")]
			public String SetMisc11 { get; set; }
			/// <summary>Database Column Set_Misc_11_CAIRS</summary>
			[Reflection.Column("Set_Misc_11_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_11_CAIRS")]
			public String SetMisc11CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_12</summary>
			[Reflection.Column("Set_Misc_12")]
			[Unique.Lib.NPoco.Column("Set_Misc_12")]
			public String SetMisc12 { get; set; }
			/// <summary>Database Column Set_Misc_12_CAIRS</summary>
			[Reflection.Column("Set_Misc_12_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_12_CAIRS")]
			public String SetMisc12CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_13</summary>
			[Reflection.Column("Set_Misc_13")]
			[Unique.Lib.NPoco.Column("Set_Misc_13")]
			public String SetMisc13 { get; set; }
			/// <summary>Database Column Set_Misc_13_CAIRS</summary>
			[Reflection.Column("Set_Misc_13_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_13_CAIRS")]
			public String SetMisc13CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_14</summary>
			[Reflection.Column("Set_Misc_14")]
			[Unique.Lib.NPoco.Column("Set_Misc_14")]
			public String SetMisc14 { get; set; }
			/// <summary>Database Column Set_Misc_14_CAIRS</summary>
			[Reflection.Column("Set_Misc_14_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_14_CAIRS")]
			public String SetMisc14CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_15</summary>
			[Reflection.Column("Set_Misc_15")]
			[Unique.Lib.NPoco.Column("Set_Misc_15")]
			public String SetMisc15 { get; set; }
			/// <summary>Database Column Set_Misc_15_CAIRS</summary>
			[Reflection.Column("Set_Misc_15_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_15_CAIRS")]
			public String SetMisc15CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_16</summary>
			[Reflection.Column("Set_Misc_16")]
			[Unique.Lib.NPoco.Column("Set_Misc_16")]
			public String SetMisc16 { get; set; }
			/// <summary>Database Column Set_Misc_16_CAIRS</summary>
			[Reflection.Column("Set_Misc_16_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_16_CAIRS")]
			public String SetMisc16CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_17</summary>
			[Reflection.Column("Set_Misc_17")]
			[Unique.Lib.NPoco.Column("Set_Misc_17")]
			public String SetMisc17 { get; set; }
			/// <summary>Database Column Set_Misc_17_CAIRS</summary>
			[Reflection.Column("Set_Misc_17_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_17_CAIRS")]
			public String SetMisc17CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_18</summary>
			[Reflection.Column("Set_Misc_18")]
			[Unique.Lib.NPoco.Column("Set_Misc_18")]
			public String SetMisc18 { get; set; }
			/// <summary>Database Column Set_Misc_18_CAIRS</summary>
			[Reflection.Column("Set_Misc_18_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_18_CAIRS")]
			public String SetMisc18CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_19</summary>
			[Reflection.Column("Set_Misc_19")]
			[Unique.Lib.NPoco.Column("Set_Misc_19")]
			public String SetMisc19 { get; set; }
			/// <summary>Database Column Set_Misc_19_CAIRS</summary>
			[Reflection.Column("Set_Misc_19_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_19_CAIRS")]
			public String SetMisc19CAIRS { get; set; }
			/// <summary>Database Column Set_Misc_20</summary>
			[Reflection.Column("Set_Misc_20")]
			[Unique.Lib.NPoco.Column("Set_Misc_20")]
			public String SetMisc20 { get; set; }
			/// <summary>Database Column Set_Misc_20_CAIRS</summary>
			[Reflection.Column("Set_Misc_20_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Misc_20_CAIRS")]
			public String SetMisc20CAIRS { get; set; }
			/// <summary>Database Column Set_Name_In_Switch</summary>
			[Reflection.Column("Set_Name_In_Switch")]
			[Unique.Lib.NPoco.Column("Set_Name_In_Switch")]
			public String SetNameInSwitch { get; set; }
			/// <summary>Database Column Set_Name_In_Switch_CAIRS</summary>
			[Reflection.Column("Set_Name_In_Switch_CAIRS")]
			[Unique.Lib.NPoco.Column("Set_Name_In_Switch_CAIRS")]
			public String SetNameInSwitchCAIRS { get; set; }
			/// <summary>Database Column Hybrid_Digital</summary>
			[Reflection.Column("Hybrid_Digital")]
			[Unique.Lib.NPoco.Column("Hybrid_Digital")]
			public Nullable<Boolean> HybridDigital { get; set; }
			/// <summary>Database Column Hybrid_Digital_CAIRS</summary>
			[Reflection.Column("Hybrid_Digital_CAIRS")]
			[Unique.Lib.NPoco.Column("Hybrid_Digital_CAIRS")]
			public Nullable<Boolean> HybridDigitalCAIRS { get; set; }
			/// <summary>Database Column Primary_Number_Button</summary>
			[Reflection.Column("Primary_Number_Button")]
			[Unique.Lib.NPoco.Column("Primary_Number_Button")]
			public Nullable<Int32> PrimaryNumberButton { get; set; }
			/// <summary>Database Column Primary_Number_Button_CAIRS</summary>
			[Reflection.Column("Primary_Number_Button_CAIRS")]
			[Unique.Lib.NPoco.Column("Primary_Number_Button_CAIRS")]
			public Nullable<Int32> PrimaryNumberButtonCAIRS { get; set; }
			/// <summary>Database Column Coverage_Path_1</summary>
			[Reflection.Column("Coverage_Path_1")]
			[Unique.Lib.NPoco.Column("Coverage_Path_1")]
			public String CoveragePath1 { get; set; }
			/// <summary>Database Column Coverage_Path_1_CAIRS</summary>
			[Reflection.Column("Coverage_Path_1_CAIRS")]
			[Unique.Lib.NPoco.Column("Coverage_Path_1_CAIRS")]
			public String CoveragePath1CAIRS { get; set; }
			/// <summary>Database Column Coverage_Path_2</summary>
			[Reflection.Column("Coverage_Path_2")]
			[Unique.Lib.NPoco.Column("Coverage_Path_2")]
			public String CoveragePath2 { get; set; }
			/// <summary>Database Column Coverage_Path_2_CAIRS</summary>
			[Reflection.Column("Coverage_Path_2_CAIRS")]
			[Unique.Lib.NPoco.Column("Coverage_Path_2_CAIRS")]
			public String CoveragePath2CAIRS { get; set; }
			/// <summary>Database Column EmergencyResponseLocationGUID</summary>
			[Reflection.Column("EmergencyResponseLocationGUID")]
			[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID")]
			public Nullable<Guid> EmergencyResponseLocationGUID { get; set; }
			/// <summary>Database Column EmergencyResponseLocationGUID_CAIRS</summary>
			[Reflection.Column("EmergencyResponseLocationGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("EmergencyResponseLocationGUID_CAIRS")]
			public Nullable<Guid> EmergencyResponseLocationGUIDCAIRS { get; set; }
			/// <summary>Database Column SetButtonGUID</summary>
			[Reflection.Column("SetButtonGUID")]
			[Unique.Lib.NPoco.Column("SetButtonGUID")]
			public Nullable<Guid> SetButtonGUID { get; set; }
			/// <summary>Database Column SetButtonGUID_CAIRS</summary>
			[Reflection.Column("SetButtonGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SetButtonGUID_CAIRS")]
			public Nullable<Guid> SetButtonGUIDCAIRS { get; set; }
			/// <summary>Database Column SetGUID</summary>
			[Reflection.Column("SetGUID")]
			[Unique.Lib.NPoco.Column("SetGUID")]
			public Nullable<Guid> SetGUID { get; set; }
			/// <summary>Database Column SetGUID_CAIRS</summary>
			[Reflection.Column("SetGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SetGUID_CAIRS")]
			public Nullable<Guid> SetGUIDCAIRS { get; set; }
			/// <summary>Database Column Button_Number</summary>
			[Reflection.Column("Button_Number")]
			[Unique.Lib.NPoco.Column("Button_Number")]
			public Nullable<Byte> ButtonNumber { get; set; }
			/// <summary>Database Column Button_Number_CAIRS</summary>
			[Reflection.Column("Button_Number_CAIRS")]
			[Unique.Lib.NPoco.Column("Button_Number_CAIRS")]
			public Nullable<Byte> ButtonNumberCAIRS { get; set; }
			/// <summary>Database Column Button_Type</summary>
			[Reflection.Column("Button_Type")]
			[Unique.Lib.NPoco.Column("Button_Type")]
			public Nullable<Byte> ButtonType { get; set; }
			/// <summary>Database Column Button_Type_CAIRS</summary>
			[Reflection.Column("Button_Type_CAIRS")]
			[Unique.Lib.NPoco.Column("Button_Type_CAIRS")]
			public Nullable<Byte> ButtonTypeCAIRS { get; set; }
			/// <summary>Database Column Button_Channel</summary>
			[Reflection.Column("Button_Channel")]
			[Unique.Lib.NPoco.Column("Button_Channel")]
			public Nullable<Byte> ButtonChannel { get; set; }
			/// <summary>Database Column Button_Channel_CAIRS</summary>
			[Reflection.Column("Button_Channel_CAIRS")]
			[Unique.Lib.NPoco.Column("Button_Channel_CAIRS")]
			public Nullable<Byte> ButtonChannelCAIRS { get; set; }
			/// <summary>Database Column DirectoryLineGUID</summary>
			[Reflection.Column("DirectoryLineGUID")]
			[Unique.Lib.NPoco.Column("DirectoryLineGUID")]
			public Nullable<Guid> DirectoryLineGUID { get; set; }
			/// <summary>Database Column DirectoryLineGUID_CAIRS</summary>
			[Reflection.Column("DirectoryLineGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("DirectoryLineGUID_CAIRS")]
			public Nullable<Guid> DirectoryLineGUIDCAIRS { get; set; }
			/// <summary>Database Column NumberPlanListingGUID</summary>
			[Reflection.Column("NumberPlanListingGUID")]
			[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
			public Nullable<Guid> NumberPlanListingGUID { get; set; }
			/// <summary>Database Column NumberPlanListingGUID_CAIRS</summary>
			[Reflection.Column("NumberPlanListingGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("NumberPlanListingGUID_CAIRS")]
			public Nullable<Guid> NumberPlanListingGUIDCAIRS { get; set; }
			/// <summary>Database Column PrimaryDirectoryLineListingGUID</summary>
			[Reflection.Column("PrimaryDirectoryLineListingGUID")]
			[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID")]
			public Nullable<Guid> PrimaryDirectoryLineListingGUID { get; set; }
			/// <summary>Database Column PrimaryDirectoryLineListingGUID_CAIRS</summary>
			[Reflection.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("PrimaryDirectoryLineListingGUID_CAIRS")]
			public Nullable<Guid> PrimaryDirectoryLineListingGUIDCAIRS { get; set; }
			/// <summary>Database Column DirLinePropsGUID</summary>
			[Reflection.Column("DirLinePropsGUID")]
			[Unique.Lib.NPoco.Column("DirLinePropsGUID")]
			public Nullable<Guid> DirLinePropsGUID { get; set; }
			/// <summary>Database Column DirLinePropsGUID_CAIRS</summary>
			[Reflection.Column("DirLinePropsGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("DirLinePropsGUID_CAIRS")]
			public Nullable<Guid> DirLinePropsGUIDCAIRS { get; set; }
			/// <summary>Database Column Trouble_Priority</summary>
			[Reflection.Column("Trouble_Priority")]
			[Unique.Lib.NPoco.Column("Trouble_Priority")]
			public String TroublePriority { get; set; }
			/// <summary>Database Column Trouble_Priority_CAIRS</summary>
			[Reflection.Column("Trouble_Priority_CAIRS")]
			[Unique.Lib.NPoco.Column("Trouble_Priority_CAIRS")]
			public String TroublePriorityCAIRS { get; set; }
			/// <summary>Database Column Yearly_Audit_Date</summary>
			[Reflection.Column("Yearly_Audit_Date")]
			[Unique.Lib.NPoco.Column("Yearly_Audit_Date")]
			public Nullable<DateTime> YearlyAuditDate { get; set; }
			/// <summary>Database Column Yearly_Audit_Date_CAIRS</summary>
			[Reflection.Column("Yearly_Audit_Date_CAIRS")]
			[Unique.Lib.NPoco.Column("Yearly_Audit_Date_CAIRS")]
			public Nullable<DateTime> YearlyAuditDateCAIRS { get; set; }
			/// <summary>Database Column Install_Date</summary>
			[Reflection.Column("Install_Date")]
			[Unique.Lib.NPoco.Column("Install_Date")]
			public Nullable<DateTime> InstallDate { get; set; }
			/// <summary>Database Column Install_Date_CAIRS</summary>
			[Reflection.Column("Install_Date_CAIRS")]
			[Unique.Lib.NPoco.Column("Install_Date_CAIRS")]
			public Nullable<DateTime> InstallDateCAIRS { get; set; }
			/// <summary>Database Column Personnel</summary>
			[Reflection.Column("Personnel")]
			[Unique.Lib.NPoco.Column("Personnel")]
			public String Personnel { get; set; }
			/// <summary>Database Column Personnel_CAIRS</summary>
			[Reflection.Column("Personnel_CAIRS")]
			[Unique.Lib.NPoco.Column("Personnel_CAIRS")]
			public String PersonnelCAIRS { get; set; }
			/// <summary>Database Column Job_Description</summary>
			[Reflection.Column("Job_Description")]
			[Unique.Lib.NPoco.Column("Job_Description")]
			public String JobDescription { get; set; }
			/// <summary>Database Column Job_Description_CAIRS</summary>
			[Reflection.Column("Job_Description_CAIRS")]
			[Unique.Lib.NPoco.Column("Job_Description_CAIRS")]
			public String JobDescriptionCAIRS { get; set; }
			/// <summary>Database Column Office_Symbol</summary>
			[Reflection.Column("Office_Symbol")]
			[Unique.Lib.NPoco.Column("Office_Symbol")]
			public String OfficeSymbol { get; set; }
			/// <summary>Database Column Office_Symbol_CAIRS</summary>
			[Reflection.Column("Office_Symbol_CAIRS")]
			[Unique.Lib.NPoco.Column("Office_Symbol_CAIRS")]
			public String OfficeSymbolCAIRS { get; set; }
			/// <summary>Database Column Contact_Phone_Number</summary>
			[Reflection.Column("Contact_Phone_Number")]
			[Unique.Lib.NPoco.Column("Contact_Phone_Number")]
			public String ContactPhoneNumber { get; set; }
			/// <summary>Database Column Contact_Phone_Number_CAIRS</summary>
			[Reflection.Column("Contact_Phone_Number_CAIRS")]
			[Unique.Lib.NPoco.Column("Contact_Phone_Number_CAIRS")]
			public String ContactPhoneNumberCAIRS { get; set; }
			/// <summary>Database Column Key_Word</summary>
			[Reflection.Column("Key_Word")]
			[Unique.Lib.NPoco.Column("Key_Word")]
			public String KeyWord { get; set; }
			/// <summary>Database Column Key_Word_CAIRS</summary>
			[Reflection.Column("Key_Word_CAIRS")]
			[Unique.Lib.NPoco.Column("Key_Word_CAIRS")]
			public String KeyWordCAIRS { get; set; }
			/// <summary>Database Column Public_Display_Name</summary>
			[Reflection.Column("Public_Display_Name")]
			[Unique.Lib.NPoco.Column("Public_Display_Name")]
			public String PublicDisplayName { get; set; }
			/// <summary>Database Column Public_Display_Name_CAIRS</summary>
			[Reflection.Column("Public_Display_Name_CAIRS")]
			[Unique.Lib.NPoco.Column("Public_Display_Name_CAIRS")]
			public String PublicDisplayNameCAIRS { get; set; }
			/// <summary>Database Column Private_Display_Name</summary>
			[Reflection.Column("Private_Display_Name")]
			[Unique.Lib.NPoco.Column("Private_Display_Name")]
			public String PrivateDisplayName { get; set; }
			/// <summary>Database Column Private_Display_Name_CAIRS</summary>
			[Reflection.Column("Private_Display_Name_CAIRS")]
			[Unique.Lib.NPoco.Column("Private_Display_Name_CAIRS")]
			public String PrivateDisplayNameCAIRS { get; set; }
			/// <summary>Database Column Long_Display_Name</summary>
			[Reflection.Column("Long_Display_Name")]
			[Unique.Lib.NPoco.Column("Long_Display_Name")]
			public String LongDisplayName { get; set; }
			/// <summary>Database Column Long_Display_Name_CAIRS</summary>
			[Reflection.Column("Long_Display_Name_CAIRS")]
			[Unique.Lib.NPoco.Column("Long_Display_Name_CAIRS")]
			public String LongDisplayNameCAIRS { get; set; }
			/// <summary>Database Column Publishing</summary>
			[Reflection.Column("Publishing")]
			[Unique.Lib.NPoco.Column("Publishing")]
			public Nullable<Byte> Publishing { get; set; }
			/// <summary>Database Column Publishing_CAIRS</summary>
			[Reflection.Column("Publishing_CAIRS")]
			[Unique.Lib.NPoco.Column("Publishing_CAIRS")]
			public Nullable<Byte> PublishingCAIRS { get; set; }
			/// <summary>Database Column Alt_Number</summary>
			[Reflection.Column("Alt_Number")]
			[Unique.Lib.NPoco.Column("Alt_Number")]
			public String AltNumber { get; set; }
			/// <summary>Database Column Alt_Number_CAIRS</summary>
			[Reflection.Column("Alt_Number_CAIRS")]
			[Unique.Lib.NPoco.Column("Alt_Number_CAIRS")]
			public String AltNumberCAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_1</summary>
			[Reflection.Column("Directory_Misc_1")]
			[Unique.Lib.NPoco.Column("Directory_Misc_1")]
			public String DirectoryMisc1 { get; set; }
			/// <summary>Database Column Directory_Misc_1_CAIRS</summary>
			[Reflection.Column("Directory_Misc_1_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_1_CAIRS")]
			public String DirectoryMisc1CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_2</summary>
			[Reflection.Column("Directory_Misc_2")]
			[Unique.Lib.NPoco.Column("Directory_Misc_2")]
			public String DirectoryMisc2 { get; set; }
			/// <summary>Database Column Directory_Misc_2_CAIRS</summary>
			[Reflection.Column("Directory_Misc_2_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_2_CAIRS")]
			public String DirectoryMisc2CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_3</summary>
			[Reflection.Column("Directory_Misc_3")]
			[Unique.Lib.NPoco.Column("Directory_Misc_3")]
			public String DirectoryMisc3 { get; set; }
			/// <summary>Database Column Directory_Misc_3_CAIRS</summary>
			[Reflection.Column("Directory_Misc_3_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_3_CAIRS")]
			public String DirectoryMisc3CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_4</summary>
			[Reflection.Column("Directory_Misc_4")]
			[Unique.Lib.NPoco.Column("Directory_Misc_4")]
			public String DirectoryMisc4 { get; set; }
			/// <summary>Database Column Directory_Misc_4_CAIRS</summary>
			[Reflection.Column("Directory_Misc_4_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_4_CAIRS")]
			public String DirectoryMisc4CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_5</summary>
			[Reflection.Column("Directory_Misc_5")]
			[Unique.Lib.NPoco.Column("Directory_Misc_5")]
			public String DirectoryMisc5 { get; set; }
			/// <summary>Database Column Directory_Misc_5_CAIRS</summary>
			[Reflection.Column("Directory_Misc_5_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_5_CAIRS")]
			public String DirectoryMisc5CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_6</summary>
			[Reflection.Column("Directory_Misc_6")]
			[Unique.Lib.NPoco.Column("Directory_Misc_6")]
			public String DirectoryMisc6 { get; set; }
			/// <summary>Database Column Directory_Misc_6_CAIRS</summary>
			[Reflection.Column("Directory_Misc_6_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_6_CAIRS")]
			public String DirectoryMisc6CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_7</summary>
			[Reflection.Column("Directory_Misc_7")]
			[Unique.Lib.NPoco.Column("Directory_Misc_7")]
			public String DirectoryMisc7 { get; set; }
			/// <summary>Database Column Directory_Misc_7_CAIRS</summary>
			[Reflection.Column("Directory_Misc_7_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_7_CAIRS")]
			public String DirectoryMisc7CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_8</summary>
			[Reflection.Column("Directory_Misc_8")]
			[Unique.Lib.NPoco.Column("Directory_Misc_8")]
			public String DirectoryMisc8 { get; set; }
			/// <summary>Database Column Directory_Misc_8_CAIRS</summary>
			[Reflection.Column("Directory_Misc_8_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_8_CAIRS")]
			public String DirectoryMisc8CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_9</summary>
			[Reflection.Column("Directory_Misc_9")]
			[Unique.Lib.NPoco.Column("Directory_Misc_9")]
			public String DirectoryMisc9 { get; set; }
			/// <summary>Database Column Directory_Misc_9_CAIRS</summary>
			[Reflection.Column("Directory_Misc_9_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_9_CAIRS")]
			public String DirectoryMisc9CAIRS { get; set; }
			/// <summary>Database Column Directory_Misc_10</summary>
			[Reflection.Column("Directory_Misc_10")]
			[Unique.Lib.NPoco.Column("Directory_Misc_10")]
			public String DirectoryMisc10 { get; set; }
			/// <summary>Database Column Directory_Misc_10_CAIRS</summary>
			[Reflection.Column("Directory_Misc_10_CAIRS")]
			[Unique.Lib.NPoco.Column("Directory_Misc_10_CAIRS")]
			public String DirectoryMisc10CAIRS { get; set; }
			/// <summary>Database Column Call_Appearance_Number</summary>
			[Reflection.Column("Call_Appearance_Number")]
			[Unique.Lib.NPoco.Column("Call_Appearance_Number")]
			public Nullable<Byte> CallAppearanceNumber { get; set; }
			/// <summary>Database Column Call_Appearance_Number_CAIRS</summary>
			[Reflection.Column("Call_Appearance_Number_CAIRS")]
			[Unique.Lib.NPoco.Column("Call_Appearance_Number_CAIRS")]
			public Nullable<Byte> CallAppearanceNumberCAIRS { get; set; }
			/// <summary>Database Column Active_Or_Suspended</summary>
			[Reflection.Column("Active_Or_Suspended")]
			[Unique.Lib.NPoco.Column("Active_Or_Suspended")]
			public Nullable<Byte> ActiveOrSuspended { get; set; }
			/// <summary>Database Column Active_Or_Suspended_CAIRS</summary>
			[Reflection.Column("Active_Or_Suspended_CAIRS")]
			[Unique.Lib.NPoco.Column("Active_Or_Suspended_CAIRS")]
			public Nullable<Byte> ActiveOrSuspendedCAIRS { get; set; }
			/// <summary>Database Column DirectoryLinePropertiesGUID</summary>
			[Reflection.Column("DirectoryLinePropertiesGUID")]
			[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID")]
			public Nullable<Guid> DirectoryLinePropertiesGUID { get; set; }
			/// <summary>Database Column DirectoryLinePropertiesGUID_CAIRS</summary>
			[Reflection.Column("DirectoryLinePropertiesGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("DirectoryLinePropertiesGUID_CAIRS")]
			public Nullable<Guid> DirectoryLinePropertiesGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfServiceGUID</summary>
			[Reflection.Column("ClassOfServiceGUID")]
			[Unique.Lib.NPoco.Column("ClassOfServiceGUID")]
			public Nullable<Guid> ClassOfServiceGUID { get; set; }
			/// <summary>Database Column ClassOfServiceGUID_CAIRS</summary>
			[Reflection.Column("ClassOfServiceGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfServiceGUID_CAIRS")]
			public Nullable<Guid> ClassOfServiceGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfServiceDataGUID</summary>
			[Reflection.Column("ClassOfServiceDataGUID")]
			[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID")]
			public Nullable<Guid> ClassOfServiceDataGUID { get; set; }
			/// <summary>Database Column ClassOfServiceDataGUID_CAIRS</summary>
			[Reflection.Column("ClassOfServiceDataGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfServiceDataGUID_CAIRS")]
			public Nullable<Guid> ClassOfServiceDataGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfServiceVoiceGUID</summary>
			[Reflection.Column("ClassOfServiceVoiceGUID")]
			[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID")]
			public Nullable<Guid> ClassOfServiceVoiceGUID { get; set; }
			/// <summary>Database Column ClassOfServiceVoiceGUID_CAIRS</summary>
			[Reflection.Column("ClassOfServiceVoiceGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfServiceVoiceGUID_CAIRS")]
			public Nullable<Guid> ClassOfServiceVoiceGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfRestrictionGUID</summary>
			[Reflection.Column("ClassOfRestrictionGUID")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID")]
			public Nullable<Guid> ClassOfRestrictionGUID { get; set; }
			/// <summary>Database Column ClassOfRestrictionGUID_CAIRS</summary>
			[Reflection.Column("ClassOfRestrictionGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionGUID_CAIRS")]
			public Nullable<Guid> ClassOfRestrictionGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfRestrictionDataGUID</summary>
			[Reflection.Column("ClassOfRestrictionDataGUID")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID")]
			public Nullable<Guid> ClassOfRestrictionDataGUID { get; set; }
			/// <summary>Database Column ClassOfRestrictionDataGUID_CAIRS</summary>
			[Reflection.Column("ClassOfRestrictionDataGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionDataGUID_CAIRS")]
			public Nullable<Guid> ClassOfRestrictionDataGUIDCAIRS { get; set; }
			/// <summary>Database Column ClassOfRestrictionVoiceGUID</summary>
			[Reflection.Column("ClassOfRestrictionVoiceGUID")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID")]
			public Nullable<Guid> ClassOfRestrictionVoiceGUID { get; set; }
			/// <summary>Database Column ClassOfRestrictionVoiceGUID_CAIRS</summary>
			[Reflection.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("ClassOfRestrictionVoiceGUID_CAIRS")]
			public Nullable<Guid> ClassOfRestrictionVoiceGUIDCAIRS { get; set; }
			/// <summary>Database Column SwitchSpeedDialGroup1GUID</summary>
			[Reflection.Column("SwitchSpeedDialGroup1GUID")]
			[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID")]
			public Nullable<Guid> SwitchSpeedDialGroup1GUID { get; set; }
			/// <summary>Database Column SwitchSpeedDialGroup1GUID_CAIRS</summary>
			[Reflection.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup1GUID_CAIRS")]
			public Nullable<Guid> SwitchSpeedDialGroup1GUIDCAIRS { get; set; }
			/// <summary>Database Column SwitchSpeedDialGroup2GUID</summary>
			[Reflection.Column("SwitchSpeedDialGroup2GUID")]
			[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID")]
			public Nullable<Guid> SwitchSpeedDialGroup2GUID { get; set; }
			/// <summary>Database Column SwitchSpeedDialGroup2GUID_CAIRS</summary>
			[Reflection.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
			[Unique.Lib.NPoco.Column("SwitchSpeedDialGroup2GUID_CAIRS")]
			public Nullable<Guid> SwitchSpeedDialGroup2GUIDCAIRS { get; set; }
			/// <summary>Database Column Customer_Group</summary>
			[Reflection.Column("Customer_Group")]
			[Unique.Lib.NPoco.Column("Customer_Group")]
			public String CustomerGroup { get; set; }
			/// <summary>Database Column Customer_Group_CAIRS</summary>
			[Reflection.Column("Customer_Group_CAIRS")]
			[Unique.Lib.NPoco.Column("Customer_Group_CAIRS")]
			public String CustomerGroupCAIRS { get; set; }
			/// <summary>Database Column Customer_SubGroup</summary>
			[Reflection.Column("Customer_SubGroup")]
			[Unique.Lib.NPoco.Column("Customer_SubGroup")]
			public String CustomerSubGroup { get; set; }
			/// <summary>Database Column Customer_SubGroup_CAIRS</summary>
			[Reflection.Column("Customer_SubGroup_CAIRS")]
			[Unique.Lib.NPoco.Column("Customer_SubGroup_CAIRS")]
			public String CustomerSubGroupCAIRS { get; set; }
			/// <summary>Database Column CXGRP</summary>
			[Reflection.Column("CXGRP")]
			[Unique.Lib.NPoco.Column("CXGRP")]
			public String CXGRP { get; set; }
			/// <summary>Database Column CXGRP_CAIRS</summary>
			[Reflection.Column("CXGRP_CAIRS")]
			[Unique.Lib.NPoco.Column("CXGRP_CAIRS")]
			public String CXGRPCAIRS { get; set; }
			/// <summary>Database Column RAX</summary>
			[Reflection.Column("RAX")]
			[Unique.Lib.NPoco.Column("RAX")]
			public Nullable<Int32> RAX { get; set; }
			/// <summary>Database Column RAX_CAIRS</summary>
			[Reflection.Column("RAX_CAIRS")]
			[Unique.Lib.NPoco.Column("RAX_CAIRS")]
			public Nullable<Int32> RAXCAIRS { get; set; }
			/// <summary>Database Column Ring_Type</summary>
			[Reflection.Column("Ring_Type")]
			[Unique.Lib.NPoco.Column("Ring_Type")]
			public String RingType { get; set; }
			/// <summary>Database Column Ring_Type_CAIRS</summary>
			[Reflection.Column("Ring_Type_CAIRS")]
			[Unique.Lib.NPoco.Column("Ring_Type_CAIRS")]
			public String RingTypeCAIRS { get; set; }
			/// <summary>Database Column Password</summary>
			[Reflection.Column("Password")]
			[Unique.Lib.NPoco.Column("Password")]
			public String Password { get; set; }
			/// <summary>Database Column Password_CAIRS</summary>
			[Reflection.Column("Password_CAIRS")]
			[Unique.Lib.NPoco.Column("Password_CAIRS")]
			public String PasswordCAIRS { get; set; }
			/// <summary>Database Column Profile</summary>
			[Reflection.Column("Profile")]
			[Unique.Lib.NPoco.Column("Profile")]
			public String Profile { get; set; }
			/// <summary>Database Column Profile_CAIRS</summary>
			[Reflection.Column("Profile_CAIRS")]
			[Unique.Lib.NPoco.Column("Profile_CAIRS")]
			public String ProfileCAIRS { get; set; }
			/// <summary>Database Column FeaturePackageGUID</summary>
			[Reflection.Column("FeaturePackageGUID")]
			[Unique.Lib.NPoco.Column("FeaturePackageGUID")]
			public Nullable<Guid> FeaturePackageGUID { get; set; }
			/// <summary>Database Column FeaturePackageGUID_CAIRS</summary>
			[Reflection.Column("FeaturePackageGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("FeaturePackageGUID_CAIRS")]
			public Nullable<Guid> FeaturePackageGUIDCAIRS { get; set; }
			/// <summary>Database Column ILNATT</summary>
			[Reflection.Column("ILNATT")]
			[Unique.Lib.NPoco.Column("ILNATT")]
			public String ILNATT { get; set; }
			/// <summary>Database Column ILNATT_CAIRS</summary>
			[Reflection.Column("ILNATT_CAIRS")]
			[Unique.Lib.NPoco.Column("ILNATT_CAIRS")]
			public String ILNATTCAIRS { get; set; }
			/// <summary>Database Column Zone</summary>
			[Reflection.Column("Zone")]
			[Unique.Lib.NPoco.Column("Zone")]
			public String Zone { get; set; }
			/// <summary>Database Column Zone_CAIRS</summary>
			[Reflection.Column("Zone_CAIRS")]
			[Unique.Lib.NPoco.Column("Zone_CAIRS")]
			public String ZoneCAIRS { get; set; }
			/// <summary>Database Column Key_Dial_Tone_Feature</summary>
			[Reflection.Column("Key_Dial_Tone_Feature")]
			[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature")]
			public String KeyDialToneFeature { get; set; }
			/// <summary>Database Column Key_Dial_Tone_Feature_CAIRS</summary>
			[Reflection.Column("Key_Dial_Tone_Feature_CAIRS")]
			[Unique.Lib.NPoco.Column("Key_Dial_Tone_Feature_CAIRS")]
			public String KeyDialToneFeatureCAIRS { get; set; }
			/// <summary>Database Column COSNameGUID</summary>
			[Reflection.Column("COSNameGUID")]
			[Unique.Lib.NPoco.Column("COSNameGUID")]
			public Nullable<Guid> COSNameGUID { get; set; }
			/// <summary>Database Column COSNameGUID_CAIRS</summary>
			[Reflection.Column("COSNameGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("COSNameGUID_CAIRS")]
			public Nullable<Guid> COSNameGUIDCAIRS { get; set; }
			/// <summary>Database Column CORNameGUID</summary>
			[Reflection.Column("CORNameGUID")]
			[Unique.Lib.NPoco.Column("CORNameGUID")]
			public Nullable<Guid> CORNameGUID { get; set; }
			/// <summary>Database Column CORNameGUID_CAIRS</summary>
			[Reflection.Column("CORNameGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("CORNameGUID_CAIRS")]
			public Nullable<Guid> CORNameGUIDCAIRS { get; set; }
			/// <summary>Database Column Hunt</summary>
			[Reflection.Column("Hunt")]
			[Unique.Lib.NPoco.Column("Hunt")]
			public String Hunt { get; set; }
			/// <summary>Database Column Hunt_CAIRS</summary>
			[Reflection.Column("Hunt_CAIRS")]
			[Unique.Lib.NPoco.Column("Hunt_CAIRS")]
			public String HuntCAIRS { get; set; }
			/// <summary>Database Column SIP_Client_Type</summary>
			[Reflection.Column("SIP_Client_Type")]
			[Unique.Lib.NPoco.Column("SIP_Client_Type")]
			public String SIPClientType { get; set; }
			/// <summary>Database Column SIP_Client_Type_CAIRS</summary>
			[Reflection.Column("SIP_Client_Type_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Client_Type_CAIRS")]
			public String SIPClientTypeCAIRS { get; set; }
			/// <summary>Database Column SIP_EP_Name</summary>
			[Reflection.Column("SIP_EP_Name")]
			[Unique.Lib.NPoco.Column("SIP_EP_Name")]
			public String SIPEPName { get; set; }
			/// <summary>Database Column SIP_EP_Name_CAIRS</summary>
			[Reflection.Column("SIP_EP_Name_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_EP_Name_CAIRS")]
			public String SIPEPNameCAIRS { get; set; }
			/// <summary>Database Column SIP_VMG_Name</summary>
			[Reflection.Column("SIP_VMG_Name")]
			[Unique.Lib.NPoco.Column("SIP_VMG_Name")]
			public String SIPVMGName { get; set; }
			/// <summary>Database Column SIP_VMG_Name_CAIRS</summary>
			[Reflection.Column("SIP_VMG_Name_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_VMG_Name_CAIRS")]
			public String SIPVMGNameCAIRS { get; set; }
			/// <summary>Database Column SIP_DN</summary>
			[Reflection.Column("SIP_DN")]
			[Unique.Lib.NPoco.Column("SIP_DN")]
			public String SIPDN { get; set; }
			/// <summary>Database Column SIP_DN_CAIRS</summary>
			[Reflection.Column("SIP_DN_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_DN_CAIRS")]
			public String SIPDNCAIRS { get; set; }
			/// <summary>Database Column SIP_Time_Zone</summary>
			[Reflection.Column("SIP_Time_Zone")]
			[Unique.Lib.NPoco.Column("SIP_Time_Zone")]
			public String SIPTimeZone { get; set; }
			/// <summary>Database Column SIP_Time_Zone_CAIRS</summary>
			[Reflection.Column("SIP_Time_Zone_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Time_Zone_CAIRS")]
			public String SIPTimeZoneCAIRS { get; set; }
			/// <summary>Database Column SIP_Location</summary>
			[Reflection.Column("SIP_Location")]
			[Unique.Lib.NPoco.Column("SIP_Location")]
			public String SIPLocation { get; set; }
			/// <summary>Database Column SIP_Location_CAIRS</summary>
			[Reflection.Column("SIP_Location_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Location_CAIRS")]
			public String SIPLocationCAIRS { get; set; }
			/// <summary>Database Column SIP_Package</summary>
			[Reflection.Column("SIP_Package")]
			[Unique.Lib.NPoco.Column("SIP_Package")]
			public String SIPPackage { get; set; }
			/// <summary>Database Column SIP_Package_CAIRS</summary>
			[Reflection.Column("SIP_Package_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Package_CAIRS")]
			public String SIPPackageCAIRS { get; set; }
			/// <summary>Database Column SIP_URI</summary>
			[Reflection.Column("SIP_URI")]
			[Unique.Lib.NPoco.Column("SIP_URI")]
			public String SIPURI { get; set; }
			/// <summary>Database Column SIP_URI_CAIRS</summary>
			[Reflection.Column("SIP_URI_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_URI_CAIRS")]
			public String SIPURICAIRS { get; set; }
			/// <summary>Database Column SIP_Sub_Domain</summary>
			[Reflection.Column("SIP_Sub_Domain")]
			[Unique.Lib.NPoco.Column("SIP_Sub_Domain")]
			public String SIPSubDomain { get; set; }
			/// <summary>Database Column SIP_Sub_Domain_CAIRS</summary>
			[Reflection.Column("SIP_Sub_Domain_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Sub_Domain_CAIRS")]
			public String SIPSubDomainCAIRS { get; set; }
			/// <summary>Database Column SIP_Group_DN</summary>
			[Reflection.Column("SIP_Group_DN")]
			[Unique.Lib.NPoco.Column("SIP_Group_DN")]
			public String SIPGroupDN { get; set; }
			/// <summary>Database Column SIP_Group_DN_CAIRS</summary>
			[Reflection.Column("SIP_Group_DN_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Group_DN_CAIRS")]
			public String SIPGroupDNCAIRS { get; set; }
			/// <summary>Database Column SIP_Group_Type</summary>
			[Reflection.Column("SIP_Group_Type")]
			[Unique.Lib.NPoco.Column("SIP_Group_Type")]
			public String SIPGroupType { get; set; }
			/// <summary>Database Column SIP_Group_Type_CAIRS</summary>
			[Reflection.Column("SIP_Group_Type_CAIRS")]
			[Unique.Lib.NPoco.Column("SIP_Group_Type_CAIRS")]
			public String SIPGroupTypeCAIRS { get; set; }
			/// <summary>Database Column CICM_User</summary>
			[Reflection.Column("CICM_User")]
			[Unique.Lib.NPoco.Column("CICM_User")]
			public String CICMUser { get; set; }
			/// <summary>Database Column CICM_User_CAIRS</summary>
			[Reflection.Column("CICM_User_CAIRS")]
			[Unique.Lib.NPoco.Column("CICM_User_CAIRS")]
			public String CICMUserCAIRS { get; set; }
			/// <summary>Database Column Enterprise</summary>
			[Reflection.Column("Enterprise")]
			[Unique.Lib.NPoco.Column("Enterprise")]
			public String Enterprise { get; set; }
			/// <summary>Database Column Enterprise_CAIRS</summary>
			[Reflection.Column("Enterprise_CAIRS")]
			[Unique.Lib.NPoco.Column("Enterprise_CAIRS")]
			public String EnterpriseCAIRS { get; set; }
			/// <summary>Database Column LineClassCodeGUID</summary>
			[Reflection.Column("LineClassCodeGUID")]
			[Unique.Lib.NPoco.Column("LineClassCodeGUID")]
			public Nullable<Guid> LineClassCodeGUID { get; set; }
			/// <summary>Database Column LineClassCodeGUID_CAIRS</summary>
			[Reflection.Column("LineClassCodeGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("LineClassCodeGUID_CAIRS")]
			public Nullable<Guid> LineClassCodeGUIDCAIRS { get; set; }
			/// <summary>Database Column DataLineClassCodeGUID</summary>
			[Reflection.Column("DataLineClassCodeGUID")]
			[Unique.Lib.NPoco.Column("DataLineClassCodeGUID")]
			public Nullable<Guid> DataLineClassCodeGUID { get; set; }
			/// <summary>Database Column DataLineClassCodeGUID_CAIRS</summary>
			[Reflection.Column("DataLineClassCodeGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("DataLineClassCodeGUID_CAIRS")]
			public Nullable<Guid> DataLineClassCodeGUIDCAIRS { get; set; }
			/// <summary>Database Column Switch_Hunt_Group</summary>
			[Reflection.Column("Switch_Hunt_Group")]
			[Unique.Lib.NPoco.Column("Switch_Hunt_Group")]
			public String SwitchHuntGroup { get; set; }
			/// <summary>Database Column Switch_Hunt_Group_CAIRS</summary>
			[Reflection.Column("Switch_Hunt_Group_CAIRS")]
			[Unique.Lib.NPoco.Column("Switch_Hunt_Group_CAIRS")]
			public String SwitchHuntGroupCAIRS { get; set; }
			/// <summary>Database Column LHK</summary>
			[Reflection.Column("LHK")]
			[Unique.Lib.NPoco.Column("LHK")]
			public String LHK { get; set; }
			/// <summary>Database Column LHK_CAIRS</summary>
			[Reflection.Column("LHK_CAIRS")]
			[Unique.Lib.NPoco.Column("LHK_CAIRS")]
			public String LHKCAIRS { get; set; }
			/// <summary>Database Column FDN</summary>
			[Reflection.Column("FDN")]
			[Unique.Lib.NPoco.Column("FDN")]
			public String FDN { get; set; }
			/// <summary>Database Column FDN_CAIRS</summary>
			[Reflection.Column("FDN_CAIRS")]
			[Unique.Lib.NPoco.Column("FDN_CAIRS")]
			public String FDNCAIRS { get; set; }
			/// <summary>Database Column DES</summary>
			[Reflection.Column("DES")]
			[Unique.Lib.NPoco.Column("DES")]
			public String DES { get; set; }
			/// <summary>Database Column DES_CAIRS</summary>
			[Reflection.Column("DES_CAIRS")]
			[Unique.Lib.NPoco.Column("DES_CAIRS")]
			public String DESCAIRS { get; set; }
			/// <summary>Database Column LNRS</summary>
			[Reflection.Column("LNRS")]
			[Unique.Lib.NPoco.Column("LNRS")]
			public String LNRS { get; set; }
			/// <summary>Database Column LNRS_CAIRS</summary>
			[Reflection.Column("LNRS_CAIRS")]
			[Unique.Lib.NPoco.Column("LNRS_CAIRS")]
			public String LNRSCAIRS { get; set; }
			/// <summary>Database Column LPK</summary>
			[Reflection.Column("LPK")]
			[Unique.Lib.NPoco.Column("LPK")]
			public String LPK { get; set; }
			/// <summary>Database Column LPK_CAIRS</summary>
			[Reflection.Column("LPK_CAIRS")]
			[Unique.Lib.NPoco.Column("LPK_CAIRS")]
			public String LPKCAIRS { get; set; }
			/// <summary>Database Column RCO</summary>
			[Reflection.Column("RCO")]
			[Unique.Lib.NPoco.Column("RCO")]
			public Nullable<Byte> RCO { get; set; }
			/// <summary>Database Column RCO_CAIRS</summary>
			[Reflection.Column("RCO_CAIRS")]
			[Unique.Lib.NPoco.Column("RCO_CAIRS")]
			public Nullable<Byte> RCOCAIRS { get; set; }
			/// <summary>Database Column AST</summary>
			[Reflection.Column("AST")]
			[Unique.Lib.NPoco.Column("AST")]
			public String AST { get; set; }
			/// <summary>Database Column AST_CAIRS</summary>
			[Reflection.Column("AST_CAIRS")]
			[Unique.Lib.NPoco.Column("AST_CAIRS")]
			public String ASTCAIRS { get; set; }
			/// <summary>Database Column IAPG</summary>
			[Reflection.Column("IAPG")]
			[Unique.Lib.NPoco.Column("IAPG")]
			public Nullable<Byte> IAPG { get; set; }
			/// <summary>Database Column IAPG_CAIRS</summary>
			[Reflection.Column("IAPG_CAIRS")]
			[Unique.Lib.NPoco.Column("IAPG_CAIRS")]
			public Nullable<Byte> IAPGCAIRS { get; set; }
			/// <summary>Database Column VoiceMail</summary>
			[Reflection.Column("VoiceMail")]
			[Unique.Lib.NPoco.Column("VoiceMail")]
			public String VoiceMail { get; set; }
			/// <summary>Database Column VoiceMail_CAIRS</summary>
			[Reflection.Column("VoiceMail_CAIRS")]
			[Unique.Lib.NPoco.Column("VoiceMail_CAIRS")]
			public String VoiceMailCAIRS { get; set; }
			/// <summary>Database Column CallPickUpGroupMemberGUID</summary>
			[Reflection.Column("CallPickUpGroupMemberGUID")]
			[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID")]
			public Nullable<Guid> CallPickUpGroupMemberGUID { get; set; }
			/// <summary>Database Column CallPickUpGroupMemberGUID_CAIRS</summary>
			[Reflection.Column("CallPickUpGroupMemberGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("CallPickUpGroupMemberGUID_CAIRS")]
			public Nullable<Guid> CallPickUpGroupMemberGUIDCAIRS { get; set; }
			/// <summary>Database Column CallPickUpGroupGUID</summary>
			[Reflection.Column("CallPickUpGroupGUID")]
			[Unique.Lib.NPoco.Column("CallPickUpGroupGUID")]
			public Nullable<Guid> CallPickUpGroupGUID { get; set; }
			/// <summary>Database Column CallPickUpGroupGUID_CAIRS</summary>
			[Reflection.Column("CallPickUpGroupGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("CallPickUpGroupGUID_CAIRS")]
			public Nullable<Guid> CallPickUpGroupGUIDCAIRS { get; set; }
			/// <summary>Database Column CPU_Options</summary>
			[Reflection.Column("CPU_Options")]
			[Unique.Lib.NPoco.Column("CPU_Options")]
			public String CPUOptions { get; set; }
			/// <summary>Database Column CPU_Options_CAIRS</summary>
			[Reflection.Column("CPU_Options_CAIRS")]
			[Unique.Lib.NPoco.Column("CPU_Options_CAIRS")]
			public String CPUOptionsCAIRS { get; set; }
			/// <summary>Database Column IntercomGroupMemberGUID</summary>
			[Reflection.Column("IntercomGroupMemberGUID")]
			[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID")]
			public Nullable<Guid> IntercomGroupMemberGUID { get; set; }
			/// <summary>Database Column IntercomGroupMemberGUID_CAIRS</summary>
			[Reflection.Column("IntercomGroupMemberGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("IntercomGroupMemberGUID_CAIRS")]
			public Nullable<Guid> IntercomGroupMemberGUIDCAIRS { get; set; }
			/// <summary>Database Column IntercomGroupGUID</summary>
			[Reflection.Column("IntercomGroupGUID")]
			[Unique.Lib.NPoco.Column("IntercomGroupGUID")]
			public Nullable<Guid> IntercomGroupGUID { get; set; }
			/// <summary>Database Column IntercomGroupGUID_CAIRS</summary>
			[Reflection.Column("IntercomGroupGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("IntercomGroupGUID_CAIRS")]
			public Nullable<Guid> IntercomGroupGUIDCAIRS { get; set; }
			/// <summary>Database Column Intercom_Address</summary>
			[Reflection.Column("Intercom_Address")]
			[Unique.Lib.NPoco.Column("Intercom_Address")]
			public String IntercomAddress { get; set; }
			/// <summary>Database Column Intercom_Address_CAIRS</summary>
			[Reflection.Column("Intercom_Address_CAIRS")]
			[Unique.Lib.NPoco.Column("Intercom_Address_CAIRS")]
			public String IntercomAddressCAIRS { get; set; }
			/// <summary>Database Column AcdGroupGUID</summary>
			[Reflection.Column("AcdGroupGUID")]
			[Unique.Lib.NPoco.Column("AcdGroupGUID")]
			public Nullable<Guid> AcdGroupGUID { get; set; }
			/// <summary>Database Column AcdGroupGUID_CAIRS</summary>
			[Reflection.Column("AcdGroupGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("AcdGroupGUID_CAIRS")]
			public Nullable<Guid> AcdGroupGUIDCAIRS { get; set; }
			/// <summary>Database Column Options</summary>
			[Reflection.Column("Options")]
			[Unique.Lib.NPoco.Column("Options")]
			public String Options { get; set; }
			/// <summary>Database Column Options_CAIRS</summary>
			[Reflection.Column("Options_CAIRS")]
			[Unique.Lib.NPoco.Column("Options_CAIRS")]
			public String OptionsCAIRS { get; set; }
			/// <summary>Database Column LCC</summary>
			[Reflection.Column("LCC")]
			[Unique.Lib.NPoco.Column("LCC")]
			public String LCC { get; set; }
			/// <summary>Database Column LCC_CAIRS</summary>
			[Reflection.Column("LCC_CAIRS")]
			[Unique.Lib.NPoco.Column("LCC_CAIRS")]
			public String LCCCAIRS { get; set; }
			/// <summary>Database Column Expansion_Module</summary>
			[Reflection.Column("Expansion_Module")]
			[Unique.Lib.NPoco.Column("Expansion_Module")]
			public Nullable<Guid> ExpansionModule { get; set; }
			/// <summary>Database Column Expansion_Module_CAIRS</summary>
			[Reflection.Column("Expansion_Module_CAIRS")]
			[Unique.Lib.NPoco.Column("Expansion_Module_CAIRS")]
			public Nullable<Guid> ExpansionModuleCAIRS { get; set; }
			/// <summary>Database Column Expansion_Module_Count</summary>
			[Reflection.Column("Expansion_Module_Count")]
			[Unique.Lib.NPoco.Column("Expansion_Module_Count")]
			public Nullable<Int32> ExpansionModuleCount { get; set; }
			/// <summary>Database Column Expansion_Module_Count_CAIRS</summary>
			[Reflection.Column("Expansion_Module_Count_CAIRS")]
			[Unique.Lib.NPoco.Column("Expansion_Module_Count_CAIRS")]
			public Nullable<Int32> ExpansionModuleCountCAIRS { get; set; }
			/// <summary>Database Column BuildingGUID</summary>
			[Reflection.Column("BuildingGUID")]
			[Unique.Lib.NPoco.Column("BuildingGUID")]
			public Nullable<Guid> BuildingGUID { get; set; }
			/// <summary>Database Column BuildingGUID_CAIRS</summary>
			[Reflection.Column("BuildingGUID_CAIRS")]
			[Unique.Lib.NPoco.Column("BuildingGUID_CAIRS")]
			public Nullable<Guid> BuildingGUIDCAIRS { get; set; }
			/// <summary>Database Column Floor</summary>
			[Reflection.Column("Floor")]
			[Unique.Lib.NPoco.Column("Floor")]
			public String Floor { get; set; }
			/// <summary>Database Column Floor_CAIRS</summary>
			[Reflection.Column("Floor_CAIRS")]
			[Unique.Lib.NPoco.Column("Floor_CAIRS")]
			public String FloorCAIRS { get; set; }
			/// <summary>Database Column Room</summary>
			[Reflection.Column("Room")]
			[Unique.Lib.NPoco.Column("Room")]
			public String Room { get; set; }
			/// <summary>Database Column Room_CAIRS</summary>
			[Reflection.Column("Room_CAIRS")]
			[Unique.Lib.NPoco.Column("Room_CAIRS")]
			public String RoomCAIRS { get; set; }
			/// <summary>Database Column Jack</summary>
			[Reflection.Column("Jack")]
			[Unique.Lib.NPoco.Column("Jack")]
			public String Jack { get; set; }
			/// <summary>Database Column Jack_CAIRS</summary>
			[Reflection.Column("Jack_CAIRS")]
			[Unique.Lib.NPoco.Column("Jack_CAIRS")]
			public String JackCAIRS { get; set; }
			/// <summary>Database Column Connectivity_Misc_1</summary>
			[Reflection.Column("Connectivity_Misc_1")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_1")]
			public String ConnectivityMisc1 { get; set; }
			/// <summary>Database Column Connectivity_Misc_1_CAIRS</summary>
			[Reflection.Column("Connectivity_Misc_1_CAIRS")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_1_CAIRS")]
			public String ConnectivityMisc1CAIRS { get; set; }
			/// <summary>Database Column Connectivity_Misc_2</summary>
			[Reflection.Column("Connectivity_Misc_2")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_2")]
			public String ConnectivityMisc2 { get; set; }
			/// <summary>Database Column Connectivity_Misc_2_CAIRS</summary>
			[Reflection.Column("Connectivity_Misc_2_CAIRS")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_2_CAIRS")]
			public String ConnectivityMisc2CAIRS { get; set; }
			/// <summary>Database Column Connectivity_Misc_3</summary>
			[Reflection.Column("Connectivity_Misc_3")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_3")]
			public String ConnectivityMisc3 { get; set; }
			/// <summary>Database Column Connectivity_Misc_3_CAIRS</summary>
			[Reflection.Column("Connectivity_Misc_3_CAIRS")]
			[Unique.Lib.NPoco.Column("Connectivity_Misc_3_CAIRS")]
			public String ConnectivityMisc3CAIRS { get; set; }
			/// <summary>Database Column BFTN</summary>
			[Reflection.Column("BFTN")]
			[Unique.Lib.NPoco.Column("BFTN")]
			public String BFTN { get; set; }
			/// <summary>Database Column BFTN_CAIRS</summary>
			[Reflection.Column("BFTN_CAIRS")]
			[Unique.Lib.NPoco.Column("BFTN_CAIRS")]
			public String BFTNCAIRS { get; set; }
			/// <summary>Database Column Channel</summary>
			[Reflection.Column("Channel")]
			[Unique.Lib.NPoco.Column("Channel")]
			public String Channel { get; set; }
			/// <summary>Database Column Channel_CAIRS</summary>
			[Reflection.Column("Channel_CAIRS")]
			[Unique.Lib.NPoco.Column("Channel_CAIRS")]
			public String ChannelCAIRS { get; set; }
			/// <summary>Database Column PrimaryExtension</summary>
			[Reflection.Column("PrimaryExtension")]
			[Unique.Lib.NPoco.Column("PrimaryExtension")]
			public String PrimaryExtension { get; set; }
			/// <summary>Database Column PrimaryExtension_CAIRS</summary>
			[Reflection.Column("PrimaryExtension_CAIRS")]
			[Unique.Lib.NPoco.Column("PrimaryExtension_CAIRS")]
			public String PrimaryExtensionCAIRS { get; set; }
		/// <summary>Copy DTOBasic</summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies every property value into a new instance without running a
			// constructor. Every property here is a string or a value type (Guid, byte, int, bool,
			// DateTime or their nullable forms). Strings cannot be changed in place, so setting a
			// property on the copy never alters the original, and the reverse holds too. The cast
			// always succeeds because MemberwiseClone returns an object of the instance's runtime
			// type, which is DTOBasic or a class derived from it. When Copy is called on a derived
			// instance, the result keeps that derived type and its extra fields.
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
