/*
 * Maps one row of ConfiguredSetFeatureButtons onto a flat, serializable object that only holds
 * values and copies itself. Each public property is bound to one column twice, once by the
 * project's reflection ColumnAttribute and once by the NPoco Column attribute. The class carries
 * the matching pair of table-name attributes. A single row mixes columns about a set (site,
 * switch, port, miscellaneous set fields), about one of its buttons (number, type, channel), about
 * the directory line and listing behind it, and about location and group memberships. Copy returns
 * a shallow clone, which is independent of the source because every member is a string or a value
 * type.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetFeatureButtons
{
	/// <summary>
	/// The reflection TableOrViewAttribute and NPoco's TableName carry the same name, so renaming
	/// the source means changing both strings. ExplicitColumns makes NPoco map only properties that
	/// carry a Column attribute, so NPoco skips any property added without one. Serializable lets
	/// the backing fields of the auto-properties take part in .NET serialization, so a new field of
	/// a non-serializable type would make serializing an instance fail.
	/// </summary>
	[Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ConfiguredSetFeatureButtons")]
	[TableName("ConfiguredSetFeatureButtons")]
	[ExplicitColumns()]
	[Serializable()]
	public class DTOBasic : IDTOBase
	{
		#region Public Properties
		
		/// <summary>
		/// A non-nullable Guid starts as Guid.Empty on a new instance and cannot represent a
		/// database NULL, unlike the Guid? columns further down. SetMainGUID, SiteGUID,
		/// SetButtonGUID and SetGUID are the only Guid columns typed this way.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetMainGUID")]
		[Column("SetMainGUID")]
		public System.Guid SetMainGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
		[Column("SiteGUID")]
		public System.Guid SiteGUID { get; set; }
		
		/// <summary>
		/// The C# name drops the underscores of the column name, so Set_Device_Identifier becomes
		/// SetDeviceIdentifier. Only the attribute strings bind the property to its column, so
		/// renaming the property does not change which column it reads. Both strings must stay
		/// equal to the real column name.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Device_Identifier")]
		[Column("Set_Device_Identifier")]
		public string SetDeviceIdentifier { get; set; }
		
		/// <summary>
		/// From here on, most key columns are Guid?, so a missing reference comes through as null
		/// rather than Guid.Empty. Test HasValue before using the value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
		[Column("SwitchGUID")]
		public System.Guid? SwitchGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")]
		[Column("OrganizationGUID")]
		public System.Guid? OrganizationGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SubscriberGUID")]
		[Column("SubscriberGUID")]
		public System.Guid? SubscriberGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("TCOGuid")]
		[Column("TCOGuid")]
		public System.Guid? TCOGuid { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTemplateGUID")]
		[Column("SetTemplateGUID")]
		public System.Guid? SetTemplateGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetTypeGUID")]
		[Column("SetTypeGUID")]
		public System.Guid? SetTypeGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortGUID")]
		[Column("PortGUID")]
		public System.Guid? PortGUID { get; set; }
		
		/// <summary>
		/// Text columns are plain string properties, which can hold null directly. A new instance
		/// starts with null in every string property, not an empty string.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PortDescription")]
		[Column("PortDescription")]
		public string PortDescription { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapGUID")]
		[Column("FeatureKeyMapGUID")]
		public System.Guid? FeatureKeyMapGUID { get; set; }
		
		/// <summary>
		/// Trouble_Restoration_Priority and the later Trouble_Priority are two separate columns
		/// held in two separate properties. A value written to one does not appear in the other.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Restoration_Priority")]
		[Column("Trouble_Restoration_Priority")]
		public string TroubleRestorationPriority { get; set; }
		
		/// <summary>
		/// Address values are kept as strings. Nothing in this class parses or checks their format,
		/// so any text the column holds arrives unchanged.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IP_Address")]
		[Column("IP_Address")]
		public string IPAddress { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("MAC_Address")]
		[Column("MAC_Address")]
		public string MACAddress { get; set; }
		
		/// <summary>
		/// Set_Misc_1 through Set_Misc_20 form a run of twenty string columns named SetMisc1 to
		/// SetMisc20. A column added to the run needs its own property with both attributes.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_1")]
		[Column("Set_Misc_1")]
		public string SetMisc1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_2")]
		[Column("Set_Misc_2")]
		public string SetMisc2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_3")]
		[Column("Set_Misc_3")]
		public string SetMisc3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_4")]
		[Column("Set_Misc_4")]
		public string SetMisc4 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_5")]
		[Column("Set_Misc_5")]
		public string SetMisc5 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_6")]
		[Column("Set_Misc_6")]
		public string SetMisc6 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_7")]
		[Column("Set_Misc_7")]
		public string SetMisc7 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_8")]
		[Column("Set_Misc_8")]
		public string SetMisc8 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_9")]
		[Column("Set_Misc_9")]
		public string SetMisc9 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_10")]
		[Column("Set_Misc_10")]
		public string SetMisc10 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_11")]
		[Column("Set_Misc_11")]
		public string SetMisc11 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_12")]
		[Column("Set_Misc_12")]
		public string SetMisc12 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_13")]
		[Column("Set_Misc_13")]
		public string SetMisc13 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_14")]
		[Column("Set_Misc_14")]
		public string SetMisc14 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_15")]
		[Column("Set_Misc_15")]
		public string SetMisc15 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_16")]
		[Column("Set_Misc_16")]
		public string SetMisc16 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_17")]
		[Column("Set_Misc_17")]
		public string SetMisc17 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_18")]
		[Column("Set_Misc_18")]
		public string SetMisc18 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_19")]
		[Column("Set_Misc_19")]
		public string SetMisc19 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Misc_20")]
		[Column("Set_Misc_20")]
		public string SetMisc20 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Set_Name_In_Switch")]
		[Column("Set_Name_In_Switch")]
		public string SetNameInSwitch { get; set; }
		
		/// <summary>
		/// bool? gives three states: true, false, or null when the column holds no value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hybrid_Digital")]
		[Column("Hybrid_Digital")]
		public bool? HybridDigital { get; set; }
		
		/// <summary>
		/// This int? column can hold values above 255, unlike the byte columns further down, and
		/// can also be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Primary_Number_Button")]
		[Column("Primary_Number_Button")]
		public int? PrimaryNumberButton { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_1")]
		[Column("Coverage_Path_1")]
		public string CoveragePath1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Coverage_Path_2")]
		[Column("Coverage_Path_2")]
		public string CoveragePath2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("EmergencyResponseLocationGUID")]
		[Column("EmergencyResponseLocationGUID")]
		public System.Guid? EmergencyResponseLocationGUID { get; set; }
		
		/// <summary>
		/// SetButtonGUID and SetGUID below are plain Guid, so an instance built in code without
		/// setting them carries Guid.Empty for both.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID")]
		[Column("SetButtonGUID")]
		public System.Guid SetButtonGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SetGUID")]
		[Column("SetGUID")]
		public System.Guid SetGUID { get; set; }
		
		/// <summary>
		/// Button_Number, Button_Type and Button_Channel are non-nullable byte. Each holds 0 to 255
		/// and starts at 0 on a new instance, so a value such as 300 does not fit the type.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Number")]
		[Column("Button_Number")]
		public byte ButtonNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Type")]
		[Column("Button_Type")]
		public byte ButtonType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Button_Channel")]
		[Column("Button_Channel")]
		public byte ButtonChannel { get; set; }
		
		/// <summary>
		/// DirectoryLineGUID, NumberPlanListingGUID and PrimaryDirectoryLineListingGUID are
		/// separate nullable references. Any of them can be null while the others are set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLineGUID")]
		[Column("DirectoryLineGUID")]
		public System.Guid? DirectoryLineGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("NumberPlanListingGUID")]
		[Column("NumberPlanListingGUID")]
		public System.Guid? NumberPlanListingGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryDirectoryLineListingGUID")]
		[Column("PrimaryDirectoryLineListingGUID")]
		public System.Guid? PrimaryDirectoryLineListingGUID { get; set; }
		
		/// <summary>
		/// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are bound to different
		/// columns, so each is filled independently from its own column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirLinePropsGUID")]
		[Column("DirLinePropsGUID")]
		public System.Guid? DirLinePropsGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Trouble_Priority")]
		[Column("Trouble_Priority")]
		public string TroublePriority { get; set; }
		
		/// <summary>
		/// DateTime? keeps an absent date as null instead of DateTime.MinValue. Yearly_Audit_Date
		/// and Install_Date both use it.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Yearly_Audit_Date")]
		[Column("Yearly_Audit_Date")]
		public System.DateTime? YearlyAuditDate { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Install_Date")]
		[Column("Install_Date")]
		public System.DateTime? InstallDate { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Personnel")]
		[Column("Personnel")]
		public string Personnel { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Job_Description")]
		[Column("Job_Description")]
		public string JobDescription { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Office_Symbol")]
		[Column("Office_Symbol")]
		public string OfficeSymbol { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Contact_Phone_Number")]
		[Column("Contact_Phone_Number")]
		public string ContactPhoneNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Word")]
		[Column("Key_Word")]
		public string KeyWord { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Public_Display_Name")]
		[Column("Public_Display_Name")]
		public string PublicDisplayName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Private_Display_Name")]
		[Column("Private_Display_Name")]
		public string PrivateDisplayName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Long_Display_Name")]
		[Column("Long_Display_Name")]
		public string LongDisplayName { get; set; }
		
		/// <summary>
		/// Publishing is byte?, so it carries 0 to 255 or null. The class gives the numbers no
		/// meaning of its own.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Publishing")]
		[Column("Publishing")]
		public byte? Publishing { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Alt_Number")]
		[Column("Alt_Number")]
		public string AltNumber { get; set; }
		
		/// <summary>
		/// Directory_Misc_1 to Directory_Misc_10 are a second run of ten free-text columns,
		/// separate from the twenty Set_Misc columns above.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_1")]
		[Column("Directory_Misc_1")]
		public string DirectoryMisc1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_2")]
		[Column("Directory_Misc_2")]
		public string DirectoryMisc2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_3")]
		[Column("Directory_Misc_3")]
		public string DirectoryMisc3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_4")]
		[Column("Directory_Misc_4")]
		public string DirectoryMisc4 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_5")]
		[Column("Directory_Misc_5")]
		public string DirectoryMisc5 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_6")]
		[Column("Directory_Misc_6")]
		public string DirectoryMisc6 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_7")]
		[Column("Directory_Misc_7")]
		public string DirectoryMisc7 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_8")]
		[Column("Directory_Misc_8")]
		public string DirectoryMisc8 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_9")]
		[Column("Directory_Misc_9")]
		public string DirectoryMisc9 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Directory_Misc_10")]
		[Column("Directory_Misc_10")]
		public string DirectoryMisc10 { get; set; }
		
		/// <summary>
		/// Call_Appearance_Number and Active_Or_Suspended are byte?, like Publishing, and hold 0 to
		/// 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Call_Appearance_Number")]
		[Column("Call_Appearance_Number")]
		public byte? CallAppearanceNumber { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Active_Or_Suspended")]
		[Column("Active_Or_Suspended")]
		public byte? ActiveOrSuspended { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DirectoryLinePropertiesGUID")]
		[Column("DirectoryLinePropertiesGUID")]
		public System.Guid? DirectoryLinePropertiesGUID { get; set; }
		
		/// <summary>
		/// Six Guid? references follow for class of service and class of restriction, each with a
		/// plain, a Data and a Voice variant. Every one is its own column and may be null
		/// independently of the others.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceGUID")]
		[Column("ClassOfServiceGUID")]
		public System.Guid? ClassOfServiceGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceDataGUID")]
		[Column("ClassOfServiceDataGUID")]
		public System.Guid? ClassOfServiceDataGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfServiceVoiceGUID")]
		[Column("ClassOfServiceVoiceGUID")]
		public System.Guid? ClassOfServiceVoiceGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionGUID")]
		[Column("ClassOfRestrictionGUID")]
		public System.Guid? ClassOfRestrictionGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionDataGUID")]
		[Column("ClassOfRestrictionDataGUID")]
		public System.Guid? ClassOfRestrictionDataGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ClassOfRestrictionVoiceGUID")]
		[Column("ClassOfRestrictionVoiceGUID")]
		public System.Guid? ClassOfRestrictionVoiceGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup1GUID")]
		[Column("SwitchSpeedDialGroup1GUID")]
		public System.Guid? SwitchSpeedDialGroup1GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchSpeedDialGroup2GUID")]
		[Column("SwitchSpeedDialGroup2GUID")]
		public System.Guid? SwitchSpeedDialGroup2GUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_Group")]
		[Column("Customer_Group")]
		public string CustomerGroup { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Customer_SubGroup")]
		[Column("Customer_SubGroup")]
		public string CustomerSubGroup { get; set; }
		
		/// <summary>
		/// All-capital names such as CXGRP, RAX, ILNATT and the run from LHK to LPK keep the column
		/// name exactly, because those column names have no underscores to drop.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CXGRP")]
		[Column("CXGRP")]
		public string CXGRP { get; set; }
		
		/// <summary>
		/// RAX is the only int? among the all-capital columns. The rest of them are strings, apart
		/// from the byte? columns RCO and IAPG.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RAX")]
		[Column("RAX")]
		public int? RAX { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Ring_Type")]
		[Column("Ring_Type")]
		public string RingType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Password")]
		[Column("Password")]
		public string Password { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Profile")]
		[Column("Profile")]
		public string Profile { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FeaturePackageGUID")]
		[Column("FeaturePackageGUID")]
		public System.Guid? FeaturePackageGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("ILNATT")]
		[Column("ILNATT")]
		public string ILNATT { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Zone")]
		[Column("Zone")]
		public string Zone { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Key_Dial_Tone_Feature")]
		[Column("Key_Dial_Tone_Feature")]
		public string KeyDialToneFeature { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("COSNameGUID")]
		[Column("COSNameGUID")]
		public System.Guid? COSNameGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CORNameGUID")]
		[Column("CORNameGUID")]
		public System.Guid? CORNameGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Hunt")]
		[Column("Hunt")]
		public string Hunt { get; set; }
		
		/// <summary>
		/// Eleven SIP_ string columns follow. Their property names drop every underscore, which can
		/// run letters together, as SIP_EP_Name becomes SIPEPName.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Client_Type")]
		[Column("SIP_Client_Type")]
		public string SIPClientType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_EP_Name")]
		[Column("SIP_EP_Name")]
		public string SIPEPName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_VMG_Name")]
		[Column("SIP_VMG_Name")]
		public string SIPVMGName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_DN")]
		[Column("SIP_DN")]
		public string SIPDN { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Time_Zone")]
		[Column("SIP_Time_Zone")]
		public string SIPTimeZone { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Location")]
		[Column("SIP_Location")]
		public string SIPLocation { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Package")]
		[Column("SIP_Package")]
		public string SIPPackage { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_URI")]
		[Column("SIP_URI")]
		public string SIPURI { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Sub_Domain")]
		[Column("SIP_Sub_Domain")]
		public string SIPSubDomain { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_DN")]
		[Column("SIP_Group_DN")]
		public string SIPGroupDN { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SIP_Group_Type")]
		[Column("SIP_Group_Type")]
		public string SIPGroupType { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CICM_User")]
		[Column("CICM_User")]
		public string CICMUser { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Enterprise")]
		[Column("Enterprise")]
		public string Enterprise { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LineClassCodeGUID")]
		[Column("LineClassCodeGUID")]
		public System.Guid? LineClassCodeGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DataLineClassCodeGUID")]
		[Column("DataLineClassCodeGUID")]
		public System.Guid? DataLineClassCodeGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Hunt_Group")]
		[Column("Switch_Hunt_Group")]
		public string SwitchHuntGroup { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LHK")]
		[Column("LHK")]
		public string LHK { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("FDN")]
		[Column("FDN")]
		public string FDN { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("DES")]
		[Column("DES")]
		public string DES { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LNRS")]
		[Column("LNRS")]
		public string LNRS { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LPK")]
		[Column("LPK")]
		public string LPK { get; set; }
		
		/// <summary>
		/// RCO and IAPG below are the only nullable bytes among the all-capital columns, each
		/// holding 0 to 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("RCO")]
		[Column("RCO")]
		public byte? RCO { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AST")]
		[Column("AST")]
		public string AST { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IAPG")]
		[Column("IAPG")]
		public byte? IAPG { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("VoiceMail")]
		[Column("VoiceMail")]
		public string VoiceMail { get; set; }
		
		/// <summary>
		/// Group memberships come in pairs of a member reference and a group reference, here for
		/// call pick-up and below for intercom. The class does not require a pair to agree, so
		/// either can be null while the other is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupMemberGUID")]
		[Column("CallPickUpGroupMemberGUID")]
		public System.Guid? CallPickUpGroupMemberGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CallPickUpGroupGUID")]
		[Column("CallPickUpGroupGUID")]
		public System.Guid? CallPickUpGroupGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("CPU_Options")]
		[Column("CPU_Options")]
		public string CPUOptions { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupMemberGUID")]
		[Column("IntercomGroupMemberGUID")]
		public System.Guid? IntercomGroupMemberGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("IntercomGroupGUID")]
		[Column("IntercomGroupGUID")]
		public System.Guid? IntercomGroupGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Intercom_Address")]
		[Column("Intercom_Address")]
		public string IntercomAddress { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("AcdGroupGUID")]
		[Column("AcdGroupGUID")]
		public System.Guid? AcdGroupGUID { get; set; }
		
		/// <summary>
		/// Location is split into a nullable BuildingGUID reference and free-text Floor, Room and
		/// Jack. Only the building is a key.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BuildingGUID")]
		[Column("BuildingGUID")]
		public System.Guid? BuildingGUID { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Floor")]
		[Column("Floor")]
		public string Floor { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Room")]
		[Column("Room")]
		public string Room { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Jack")]
		[Column("Jack")]
		public string Jack { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_1")]
		[Column("Connectivity_Misc_1")]
		public string ConnectivityMisc1 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_2")]
		[Column("Connectivity_Misc_2")]
		public string ConnectivityMisc2 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Connectivity_Misc_3")]
		[Column("Connectivity_Misc_3")]
		public string ConnectivityMisc3 { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("BFTN")]
		[Column("BFTN")]
		public string BFTN { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("PrimaryExtension")]
		[Column("PrimaryExtension")]
		public string PrimaryExtension { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Options")]
		[Column("Options")]
		public string Options { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("LCC")]
		[Column("LCC")]
		public string LCC { get; set; }
		
		/// <summary>
		/// Expansion_Module is typed Guid? while Expansion_Module_Count is int?. They are separate
		/// columns, and the class keeps no link between them.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module")]
		[Column("Expansion_Module")]
		public System.Guid? ExpansionModule { get; set; }
		
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Expansion_Module_Count")]
		[Column("Expansion_Module_Count")]
		public int? ExpansionModuleCount { get; set; }
		
		/// <summary>
		/// Channel is a string column distinct from the byte Button_Channel above. The two are
		/// bound to different columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Channel")]
		[Column("Channel")]
		public string Channel { get; set; }
		
		#endregion
		/// <summary>
		/// Returns a new DTOBasic holding the same value in every property. MemberwiseClone copies
		/// fields one to one without running a constructor. Because all fields are strings or value
		/// types, changing a property on the copy leaves the source unchanged. If a mutable
		/// reference-type property were added, the copy and the source would share that object.
		/// </summary>
		public DTOBasic Copy()
		{
			// The cast is needed because MemberwiseClone returns object. It cannot fail, since the
			// clone has the runtime type of this instance, which is DTOBasic or a subclass of it.
			return (DTOBasic)(this.MemberwiseClone());
		}
	}
}
