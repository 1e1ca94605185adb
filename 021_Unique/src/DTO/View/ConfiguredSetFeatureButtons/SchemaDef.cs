/*
 * Holds, as compile-time string constants, the name of the ConfiguredSetFeatureButtons view and
 * the exact text of each of its column names, so other code can build queries or pick fields
 * without repeating literals. The class has no state and no behaviour. Every member is a const, so
 * C# copies each value into any assembly that uses it when that assembly is compiled, and a
 * changed value reaches callers only after they are rebuilt. Each string must match the database
 * column as spelled, underscores included. The C# name is Fd followed by the column text with its
 * underscores dropped, as in FdSetMisc1 for "Set_Misc_1".
 */
namespace Unique.DTO.View.ConfiguredSetFeatureButtons
{
	/// <summary>
	/// Contains only consts, so members are read as SchemaDef.FdX without creating an instance;
	/// adding a column means adding one more const whose text matches the view exactly.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// This is the view's own name, not a column. Join it with a column constant to qualify
		/// that column: TableOrViewName + "." + FdSiteGUID gives
		/// "ConfiguredSetFeatureButtons.SiteGUID".
		/// </summary>
		public const string TableOrViewName = "ConfiguredSetFeatureButtons";
		/// <summary>
		/// "SetMainGUID" and "SetGUID" (FdSetGUID, further down) are two separate columns, so pick
		/// the constant by its exact text rather than by how close the names look.
		/// </summary>
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdTCOGuid = "TCOGuid";
		public const string FdSetTemplateGUID = "SetTemplateGUID";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdPortGUID = "PortGUID";
		public const string FdPortDescription = "PortDescription";
		public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
		/// <summary>
		/// "Trouble_Restoration_Priority" is a different column from "Trouble_Priority"
		/// (FdTroublePriority); mixing them up would read or filter the wrong field without any
		/// error.
		/// </summary>
		public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		public const string FdIPAddress = "IP_Address";
		public const string FdMACAddress = "MAC_Address";
		/// <summary>
		/// "Set_Misc_1" to "Set_Misc_20" run without a gap. These are the same texts that the
		/// ConfiguredSets DTO binds to its SetMisc1 to SetMisc20 properties.
		/// </summary>
		public const string FdSetMisc1 = "Set_Misc_1";
		public const string FdSetMisc2 = "Set_Misc_2";
		public const string FdSetMisc3 = "Set_Misc_3";
		public const string FdSetMisc4 = "Set_Misc_4";
		public const string FdSetMisc5 = "Set_Misc_5";
		public const string FdSetMisc6 = "Set_Misc_6";
		public const string FdSetMisc7 = "Set_Misc_7";
		public const string FdSetMisc8 = "Set_Misc_8";
		public const string FdSetMisc9 = "Set_Misc_9";
		public const string FdSetMisc10 = "Set_Misc_10";
		public const string FdSetMisc11 = "Set_Misc_11";
		public const string FdSetMisc12 = "Set_Misc_12";
		public const string FdSetMisc13 = "Set_Misc_13";
		public const string FdSetMisc14 = "Set_Misc_14";
		public const string FdSetMisc15 = "Set_Misc_15";
		public const string FdSetMisc16 = "Set_Misc_16";
		public const string FdSetMisc17 = "Set_Misc_17";
		public const string FdSetMisc18 = "Set_Misc_18";
		public const string FdSetMisc19 = "Set_Misc_19";
		public const string FdSetMisc20 = "Set_Misc_20";
		public const string FdSetNameInSwitch = "Set_Name_In_Switch";
		public const string FdHybridDigital = "Hybrid_Digital";
		public const string FdPrimaryNumberButton = "Primary_Number_Button";
		public const string FdCoveragePath1 = "Coverage_Path_1";
		public const string FdCoveragePath2 = "Coverage_Path_2";
		public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
		public const string FdSetButtonGUID = "SetButtonGUID";
		public const string FdSetGUID = "SetGUID";
		public const string FdButtonNumber = "Button_Number";
		public const string FdButtonType = "Button_Type";
		public const string FdButtonChannel = "Button_Channel";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
		public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
		/// <summary>
		/// "DirLinePropsGUID" and "DirectoryLinePropertiesGUID" (FdDirectoryLinePropertiesGUID) are
		/// distinct strings and so name distinct columns; the shorter C# name does not mean it is
		/// an alias.
		/// </summary>
		public const string FdDirLinePropsGUID = "DirLinePropsGUID";
		public const string FdTroublePriority = "Trouble_Priority";
		public const string FdYearlyAuditDate = "Yearly_Audit_Date";
		public const string FdInstallDate = "Install_Date";
		public const string FdPersonnel = "Personnel";
		public const string FdJobDescription = "Job_Description";
		public const string FdOfficeSymbol = "Office_Symbol";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdKeyWord = "Key_Word";
		public const string FdPublicDisplayName = "Public_Display_Name";
		public const string FdPrivateDisplayName = "Private_Display_Name";
		public const string FdLongDisplayName = "Long_Display_Name";
		public const string FdPublishing = "Publishing";
		public const string FdAltNumber = "Alt_Number";
		/// <summary>
		/// "Directory_Misc_1" to "Directory_Misc_10" follow the same pattern as the Set_Misc block,
		/// but only ten are defined.
		/// </summary>
		public const string FdDirectoryMisc1 = "Directory_Misc_1";
		public const string FdDirectoryMisc2 = "Directory_Misc_2";
		public const string FdDirectoryMisc3 = "Directory_Misc_3";
		public const string FdDirectoryMisc4 = "Directory_Misc_4";
		public const string FdDirectoryMisc5 = "Directory_Misc_5";
		public const string FdDirectoryMisc6 = "Directory_Misc_6";
		public const string FdDirectoryMisc7 = "Directory_Misc_7";
		public const string FdDirectoryMisc8 = "Directory_Misc_8";
		public const string FdDirectoryMisc9 = "Directory_Misc_9";
		public const string FdDirectoryMisc10 = "Directory_Misc_10";
		public const string FdCallAppearanceNumber = "Call_Appearance_Number";
		public const string FdActiveOrSuspended = "Active_Or_Suspended";
		public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
		public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
		public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
		public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
		public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
		public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
		public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
		public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
		public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
		public const string FdCustomerGroup = "Customer_Group";
		public const string FdCustomerSubGroup = "Customer_SubGroup";
		/// <summary>
		/// Abbreviated column names are kept exactly as written: FdCXGRP maps to "CXGRP" and FdRAX
		/// to "RAX". The constant name is the column text itself, with nothing expanded.
		/// </summary>
		public const string FdCXGRP = "CXGRP";
		public const string FdRAX = "RAX";
		public const string FdRingType = "Ring_Type";
		public const string FdPassword = "Password";
		public const string FdProfile = "Profile";
		public const string FdFeaturePackageGUID = "FeaturePackageGUID";
		public const string FdILNATT = "ILNATT";
		public const string FdZone = "Zone";
		public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
		public const string FdCOSNameGUID = "COSNameGUID";
		public const string FdCORNameGUID = "CORNameGUID";
		public const string FdHunt = "Hunt";
		/// <summary>
		/// The SIP_ columns keep their underscores in the strings, while the constants drop them,
		/// so FdSIPEPName maps to "SIP_EP_Name".
		/// </summary>
		public const string FdSIPClientType = "SIP_Client_Type";
		public const string FdSIPEPName = "SIP_EP_Name";
		public const string FdSIPVMGName = "SIP_VMG_Name";
		public const string FdSIPDN = "SIP_DN";
		public const string FdSIPTimeZone = "SIP_Time_Zone";
		public const string FdSIPLocation = "SIP_Location";
		public const string FdSIPPackage = "SIP_Package";
		public const string FdSIPURI = "SIP_URI";
		public const string FdSIPSubDomain = "SIP_Sub_Domain";
		public const string FdSIPGroupDN = "SIP_Group_DN";
		public const string FdSIPGroupType = "SIP_Group_Type";
		public const string FdCICMUser = "CICM_User";
		public const string FdEnterprise = "Enterprise";
		public const string FdLineClassCodeGUID = "LineClassCodeGUID";
		public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
		public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
		public const string FdLHK = "LHK";
		public const string FdFDN = "FDN";
		public const string FdDES = "DES";
		public const string FdLNRS = "LNRS";
		public const string FdLPK = "LPK";
		public const string FdRCO = "RCO";
		public const string FdAST = "AST";
		public const string FdIAPG = "IAPG";
		public const string FdVoiceMail = "VoiceMail";
		public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
		public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
		public const string FdCPUOptions = "CPU_Options";
		public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
		public const string FdIntercomGroupGUID = "IntercomGroupGUID";
		public const string FdIntercomAddress = "Intercom_Address";
		public const string FdAcdGroupGUID = "AcdGroupGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdFloor = "Floor";
		public const string FdRoom = "Room";
		public const string FdJack = "Jack";
		/// <summary>
		/// "Connectivity_Misc_1" to "Connectivity_Misc_3" is a third numbered misc block, shorter
		/// than the set and directory blocks.
		/// </summary>
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
		public const string FdBFTN = "BFTN";
		public const string FdPrimaryExtension = "PrimaryExtension";
		public const string FdOptions = "Options";
		public const string FdLCC = "LCC";
		public const string FdExpansionModule = "Expansion_Module";
		/// <summary>
		/// "Expansion_Module" and "Expansion_Module_Count" are two columns; the count is not
		/// derived from the other in this code.
		/// </summary>
		public const string FdExpansionModuleCount = "Expansion_Module_Count";
		/// <summary>
		/// "Channel" is separate from "Button_Channel" (FdButtonChannel) above.
		/// </summary>
		public const string FdChannel = "Channel";
	}
}
