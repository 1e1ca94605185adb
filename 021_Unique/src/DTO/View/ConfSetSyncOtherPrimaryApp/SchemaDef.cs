
/*
 * Holds the name of the ConfSetSyncOtherPrimaryApp table or view and one string constant per
 * column, so other code can refer to each column by symbol instead of by literal. The class has no
 * methods and no state; every member is a public const string. After five leading columns, the
 * columns come in adjacent pairs: a base column, then the same name with the suffix _CAIRS. C#
 * copies const values into every assembly that uses them, so a changed value only reaches callers
 * once they are rebuilt.
 */
namespace Unique.DTO.View.ConfSetSyncOtherPrimaryApp
{
	/// <summary>
	/// The type declares only constants and no constructor, so an instance would carry no data;
	/// callers reach the members through the type, as SchemaDef.FdGUID.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The object name is this string, not the class name. The namespace's last segment carries
		/// the same text, but renaming one does not change the other.
		/// </summary>
		public const string TableOrViewName = "ConfSetSyncOtherPrimaryApp";

		//ViewDef.ConfSetSyncOtherPrimaryApp
		public const string FdGUID = "GUID";
		/// <summary>
		/// This column and the four around it (GUID above, then Processing_State, Record_State and
		/// Status below) are the only columns with no _CAIRS twin. Every column from SetMainGUID
		/// onward has one.
		/// </summary>
		public const string FdSyncProjectGUID = "SyncProjectGUID";
		/// <summary>
		/// Identifiers drop underscores that the values keep: FdProcessingState holds
		/// "Processing_State", while FdSetMainGUID holds "SetMainGUID" with none. Because the
		/// mapping is not uniform, take a column name from the value and never rebuild it from the
		/// identifier.
		/// </summary>
		public const string FdProcessingState = "Processing_State";
		public const string FdRecordState = "Record_State";
		public const string FdStatus = "Status";
		/// <summary>
		/// From here to the end, each base constant is followed directly by its twin. The twin's
		/// value is the base value plus "_CAIRS", and its identifier is the base identifier plus
		/// "CAIRS". For example, FdSetMainGUID = "SetMainGUID" and FdSetMainGUIDCAIRS =
		/// "SetMainGUID_CAIRS". The run holds 144 such pairs, so a column added in this style takes
		/// two lines.
		/// </summary>
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdSetMainGUIDCAIRS = "SetMainGUID_CAIRS";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSiteGUIDCAIRS = "SiteGUID_CAIRS";
		public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
		public const string FdSetDeviceIdentifierCAIRS = "Set_Device_Identifier_CAIRS";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSwitchGUIDCAIRS = "SwitchGUID_CAIRS";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdOrganizationGUIDCAIRS = "OrganizationGUID_CAIRS";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSubscriberGUIDCAIRS = "SubscriberGUID_CAIRS";
		/// <summary>
		/// Casing follows each column as written, not a shared rule. TCOGuid ends in mixed-case
		/// Guid and AcdGroupGUID starts with Acd, while most GUID columns end in upper-case GUID.
		/// Any case-sensitive comparison must use these exact strings.
		/// </summary>
		public const string FdTCOGuid = "TCOGuid";
		public const string FdTCOGuidCAIRS = "TCOGuid_CAIRS";
		public const string FdSetTemplateGUID = "SetTemplateGUID";
		public const string FdSetTemplateGUIDCAIRS = "SetTemplateGUID_CAIRS";
		public const string FdSetTypeGUID = "SetTypeGUID";
		public const string FdSetTypeGUIDCAIRS = "SetTypeGUID_CAIRS";
		public const string FdPortGUID = "PortGUID";
		public const string FdPortGUIDCAIRS = "PortGUID_CAIRS";
		public const string FdPortDescription = "PortDescription";
		public const string FdPortDescriptionCAIRS = "PortDescription_CAIRS";
		public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
		public const string FdFeatureKeyMapGUIDCAIRS = "FeatureKeyMapGUID_CAIRS";
		public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		public const string FdTroubleRestorationPriorityCAIRS = "Trouble_Restoration_Priority_CAIRS";
		public const string FdIPAddress = "IP_Address";
		public const string FdIPAddressCAIRS = "IP_Address_CAIRS";
		public const string FdMACAddress = "MAC_Address";
		public const string FdMACAddressCAIRS = "MAC_Address_CAIRS";
		/// <summary>
		/// The Set_Misc_N columns are numbered 1 to 20 with no gaps, and each has a _CAIRS twin.
		/// The identifier drops both underscores, so FdSetMisc10 holds "Set_Misc_10" and
		/// FdSetMisc10CAIRS holds "Set_Misc_10_CAIRS".
		/// </summary>
		public const string FdSetMisc1 = "Set_Misc_1";
		public const string FdSetMisc1CAIRS = "Set_Misc_1_CAIRS";
		public const string FdSetMisc2 = "Set_Misc_2";
		public const string FdSetMisc2CAIRS = "Set_Misc_2_CAIRS";
		public const string FdSetMisc3 = "Set_Misc_3";
		public const string FdSetMisc3CAIRS = "Set_Misc_3_CAIRS";
		public const string FdSetMisc4 = "Set_Misc_4";
		public const string FdSetMisc4CAIRS = "Set_Misc_4_CAIRS";
		public const string FdSetMisc5 = "Set_Misc_5";
		public const string FdSetMisc5CAIRS = "Set_Misc_5_CAIRS";
		public const string FdSetMisc6 = "Set_Misc_6";
		public const string FdSetMisc6CAIRS = "Set_Misc_6_CAIRS";
		public const string FdSetMisc7 = "Set_Misc_7";
		public const string FdSetMisc7CAIRS = "Set_Misc_7_CAIRS";
		public const string FdSetMisc8 = "Set_Misc_8";
		public const string FdSetMisc8CAIRS = "Set_Misc_8_CAIRS";
		public const string FdSetMisc9 = "Set_Misc_9";
		public const string FdSetMisc9CAIRS = "Set_Misc_9_CAIRS";
		public const string FdSetMisc10 = "Set_Misc_10";
		public const string FdSetMisc10CAIRS = "Set_Misc_10_CAIRS";
		public const string FdSetMisc11 = "Set_Misc_11";
		public const string FdSetMisc11CAIRS = "Set_Misc_11_CAIRS";
		public const string FdSetMisc12 = "Set_Misc_12";
		public const string FdSetMisc12CAIRS = "Set_Misc_12_CAIRS";
		public const string FdSetMisc13 = "Set_Misc_13";
		public const string FdSetMisc13CAIRS = "Set_Misc_13_CAIRS";
		public const string FdSetMisc14 = "Set_Misc_14";
		public const string FdSetMisc14CAIRS = "Set_Misc_14_CAIRS";
		public const string FdSetMisc15 = "Set_Misc_15";
		public const string FdSetMisc15CAIRS = "Set_Misc_15_CAIRS";
		public const string FdSetMisc16 = "Set_Misc_16";
		public const string FdSetMisc16CAIRS = "Set_Misc_16_CAIRS";
		public const string FdSetMisc17 = "Set_Misc_17";
		public const string FdSetMisc17CAIRS = "Set_Misc_17_CAIRS";
		public const string FdSetMisc18 = "Set_Misc_18";
		public const string FdSetMisc18CAIRS = "Set_Misc_18_CAIRS";
		public const string FdSetMisc19 = "Set_Misc_19";
		public const string FdSetMisc19CAIRS = "Set_Misc_19_CAIRS";
		public const string FdSetMisc20 = "Set_Misc_20";
		public const string FdSetMisc20CAIRS = "Set_Misc_20_CAIRS";
		public const string FdSetNameInSwitch = "Set_Name_In_Switch";
		public const string FdSetNameInSwitchCAIRS = "Set_Name_In_Switch_CAIRS";
		public const string FdHybridDigital = "Hybrid_Digital";
		public const string FdHybridDigitalCAIRS = "Hybrid_Digital_CAIRS";
		public const string FdPrimaryNumberButton = "Primary_Number_Button";
		public const string FdPrimaryNumberButtonCAIRS = "Primary_Number_Button_CAIRS";
		public const string FdCoveragePath1 = "Coverage_Path_1";
		public const string FdCoveragePath1CAIRS = "Coverage_Path_1_CAIRS";
		public const string FdCoveragePath2 = "Coverage_Path_2";
		public const string FdCoveragePath2CAIRS = "Coverage_Path_2_CAIRS";
		public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
		public const string FdEmergencyResponseLocationGUIDCAIRS = "EmergencyResponseLocationGUID_CAIRS";
		public const string FdSetButtonGUID = "SetButtonGUID";
		public const string FdSetButtonGUIDCAIRS = "SetButtonGUID_CAIRS";
		/// <summary>
		/// SetGUID, SetButtonGUID above and SetMainGUID further up are three columns with three
		/// distinct values. None of these constants is an alias for another, so swapping one for
		/// another names a different column.
		/// </summary>
		public const string FdSetGUID = "SetGUID";
		public const string FdSetGUIDCAIRS = "SetGUID_CAIRS";
		public const string FdButtonNumber = "Button_Number";
		public const string FdButtonNumberCAIRS = "Button_Number_CAIRS";
		public const string FdButtonType = "Button_Type";
		public const string FdButtonTypeCAIRS = "Button_Type_CAIRS";
		public const string FdButtonChannel = "Button_Channel";
		public const string FdButtonChannelCAIRS = "Button_Channel_CAIRS";
		public const string FdDirectoryLineGUID = "DirectoryLineGUID";
		public const string FdDirectoryLineGUIDCAIRS = "DirectoryLineGUID_CAIRS";
		public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
		public const string FdNumberPlanListingGUIDCAIRS = "NumberPlanListingGUID_CAIRS";
		public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
		public const string FdPrimaryDirectoryLineListingGUIDCAIRS = "PrimaryDirectoryLineListingGUID_CAIRS";
		/// <summary>
		/// DirLinePropsGUID here and DirectoryLinePropertiesGUID further down are two different
		/// columns with different values, each with its own twin. Using one in place of the other
		/// refers to a different column.
		/// </summary>
		public const string FdDirLinePropsGUID = "DirLinePropsGUID";
		public const string FdDirLinePropsGUIDCAIRS = "DirLinePropsGUID_CAIRS";
		/// <summary>
		/// Trouble_Priority is a separate column from Trouble_Restoration_Priority declared
		/// earlier. Both are declared side by side, each with its own _CAIRS twin.
		/// </summary>
		public const string FdTroublePriority = "Trouble_Priority";
		public const string FdTroublePriorityCAIRS = "Trouble_Priority_CAIRS";
		public const string FdYearlyAuditDate = "Yearly_Audit_Date";
		public const string FdYearlyAuditDateCAIRS = "Yearly_Audit_Date_CAIRS";
		public const string FdInstallDate = "Install_Date";
		public const string FdInstallDateCAIRS = "Install_Date_CAIRS";
		public const string FdPersonnel = "Personnel";
		public const string FdPersonnelCAIRS = "Personnel_CAIRS";
		public const string FdJobDescription = "Job_Description";
		public const string FdJobDescriptionCAIRS = "Job_Description_CAIRS";
		public const string FdOfficeSymbol = "Office_Symbol";
		public const string FdOfficeSymbolCAIRS = "Office_Symbol_CAIRS";
		public const string FdContactPhoneNumber = "Contact_Phone_Number";
		public const string FdContactPhoneNumberCAIRS = "Contact_Phone_Number_CAIRS";
		public const string FdKeyWord = "Key_Word";
		public const string FdKeyWordCAIRS = "Key_Word_CAIRS";
		public const string FdPublicDisplayName = "Public_Display_Name";
		public const string FdPublicDisplayNameCAIRS = "Public_Display_Name_CAIRS";
		public const string FdPrivateDisplayName = "Private_Display_Name";
		public const string FdPrivateDisplayNameCAIRS = "Private_Display_Name_CAIRS";
		public const string FdLongDisplayName = "Long_Display_Name";
		public const string FdLongDisplayNameCAIRS = "Long_Display_Name_CAIRS";
		public const string FdPublishing = "Publishing";
		public const string FdPublishingCAIRS = "Publishing_CAIRS";
		public const string FdAltNumber = "Alt_Number";
		public const string FdAltNumberCAIRS = "Alt_Number_CAIRS";
		/// <summary>
		/// The Directory_Misc_N columns run from 1 to 10, half the length of the Set_Misc_N run.
		/// Each number is again paired with a _CAIRS twin, and the identifier drops the
		/// underscores, so FdDirectoryMisc7 holds "Directory_Misc_7".
		/// </summary>
		public const string FdDirectoryMisc1 = "Directory_Misc_1";
		public const string FdDirectoryMisc1CAIRS = "Directory_Misc_1_CAIRS";
		public const string FdDirectoryMisc2 = "Directory_Misc_2";
		public const string FdDirectoryMisc2CAIRS = "Directory_Misc_2_CAIRS";
		public const string FdDirectoryMisc3 = "Directory_Misc_3";
		public const string FdDirectoryMisc3CAIRS = "Directory_Misc_3_CAIRS";
		public const string FdDirectoryMisc4 = "Directory_Misc_4";
		public const string FdDirectoryMisc4CAIRS = "Directory_Misc_4_CAIRS";
		public const string FdDirectoryMisc5 = "Directory_Misc_5";
		public const string FdDirectoryMisc5CAIRS = "Directory_Misc_5_CAIRS";
		public const string FdDirectoryMisc6 = "Directory_Misc_6";
		public const string FdDirectoryMisc6CAIRS = "Directory_Misc_6_CAIRS";
		public const string FdDirectoryMisc7 = "Directory_Misc_7";
		public const string FdDirectoryMisc7CAIRS = "Directory_Misc_7_CAIRS";
		public const string FdDirectoryMisc8 = "Directory_Misc_8";
		public const string FdDirectoryMisc8CAIRS = "Directory_Misc_8_CAIRS";
		public const string FdDirectoryMisc9 = "Directory_Misc_9";
		public const string FdDirectoryMisc9CAIRS = "Directory_Misc_9_CAIRS";
		public const string FdDirectoryMisc10 = "Directory_Misc_10";
		public const string FdDirectoryMisc10CAIRS = "Directory_Misc_10_CAIRS";
		public const string FdCallAppearanceNumber = "Call_Appearance_Number";
		public const string FdCallAppearanceNumberCAIRS = "Call_Appearance_Number_CAIRS";
		public const string FdActiveOrSuspended = "Active_Or_Suspended";
		public const string FdActiveOrSuspendedCAIRS = "Active_Or_Suspended_CAIRS";
		public const string FdDirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
		public const string FdDirectoryLinePropertiesGUIDCAIRS = "DirectoryLinePropertiesGUID_CAIRS";
		/// <summary>
		/// ClassOfService and ClassOfRestriction each appear in a plain, a Data and a Voice form.
		/// COSNameGUID and CORNameGUID further down are two more columns, so all eight are distinct
		/// strings and each is paired with its own _CAIRS twin.
		/// </summary>
		public const string FdClassOfServiceGUID = "ClassOfServiceGUID";
		public const string FdClassOfServiceGUIDCAIRS = "ClassOfServiceGUID_CAIRS";
		public const string FdClassOfServiceDataGUID = "ClassOfServiceDataGUID";
		public const string FdClassOfServiceDataGUIDCAIRS = "ClassOfServiceDataGUID_CAIRS";
		public const string FdClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
		public const string FdClassOfServiceVoiceGUIDCAIRS = "ClassOfServiceVoiceGUID_CAIRS";
		public const string FdClassOfRestrictionGUID = "ClassOfRestrictionGUID";
		public const string FdClassOfRestrictionGUIDCAIRS = "ClassOfRestrictionGUID_CAIRS";
		public const string FdClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
		public const string FdClassOfRestrictionDataGUIDCAIRS = "ClassOfRestrictionDataGUID_CAIRS";
		public const string FdClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
		public const string FdClassOfRestrictionVoiceGUIDCAIRS = "ClassOfRestrictionVoiceGUID_CAIRS";
		public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
		public const string FdSwitchSpeedDialGroup1GUIDCAIRS = "SwitchSpeedDialGroup1GUID_CAIRS";
		public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
		public const string FdSwitchSpeedDialGroup2GUIDCAIRS = "SwitchSpeedDialGroup2GUID_CAIRS";
		public const string FdCustomerGroup = "Customer_Group";
		public const string FdCustomerGroupCAIRS = "Customer_Group_CAIRS";
		public const string FdCustomerSubGroup = "Customer_SubGroup";
		public const string FdCustomerSubGroupCAIRS = "Customer_SubGroup_CAIRS";
		/// <summary>
		/// Short upper-case names such as CXGRP, RAX, ILNATT, LHK, FDN, DES, LNRS, LPK, RCO, AST,
		/// IAPG, LCC and BFTN are column names used as they stand. Each identifier is simply Fd
		/// plus the name, and the twin's identifier appends CAIRS.
		/// </summary>
		public const string FdCXGRP = "CXGRP";
		public const string FdCXGRPCAIRS = "CXGRP_CAIRS";
		public const string FdRAX = "RAX";
		public const string FdRAXCAIRS = "RAX_CAIRS";
		public const string FdRingType = "Ring_Type";
		public const string FdRingTypeCAIRS = "Ring_Type_CAIRS";
		public const string FdPassword = "Password";
		public const string FdPasswordCAIRS = "Password_CAIRS";
		public const string FdProfile = "Profile";
		public const string FdProfileCAIRS = "Profile_CAIRS";
		public const string FdFeaturePackageGUID = "FeaturePackageGUID";
		public const string FdFeaturePackageGUIDCAIRS = "FeaturePackageGUID_CAIRS";
		public const string FdILNATT = "ILNATT";
		public const string FdILNATTCAIRS = "ILNATT_CAIRS";
		public const string FdZone = "Zone";
		public const string FdZoneCAIRS = "Zone_CAIRS";
		public const string FdKeyDialToneFeature = "Key_Dial_Tone_Feature";
		public const string FdKeyDialToneFeatureCAIRS = "Key_Dial_Tone_Feature_CAIRS";
		public const string FdCOSNameGUID = "COSNameGUID";
		public const string FdCOSNameGUIDCAIRS = "COSNameGUID_CAIRS";
		public const string FdCORNameGUID = "CORNameGUID";
		public const string FdCORNameGUIDCAIRS = "CORNameGUID_CAIRS";
		public const string FdHunt = "Hunt";
		public const string FdHuntCAIRS = "Hunt_CAIRS";
		/// <summary>
		/// The SIP_ columns form a block of eleven pairs, from SIP_Client_Type to SIP_Group_Type.
		/// Identifiers drop every underscore, so FdSIPEPName holds "SIP_EP_Name" and
		/// FdSIPGroupDNCAIRS holds "SIP_Group_DN_CAIRS".
		/// </summary>
		public const string FdSIPClientType = "SIP_Client_Type";
		public const string FdSIPClientTypeCAIRS = "SIP_Client_Type_CAIRS";
		public const string FdSIPEPName = "SIP_EP_Name";
		public const string FdSIPEPNameCAIRS = "SIP_EP_Name_CAIRS";
		public const string FdSIPVMGName = "SIP_VMG_Name";
		public const string FdSIPVMGNameCAIRS = "SIP_VMG_Name_CAIRS";
		public const string FdSIPDN = "SIP_DN";
		public const string FdSIPDNCAIRS = "SIP_DN_CAIRS";
		public const string FdSIPTimeZone = "SIP_Time_Zone";
		public const string FdSIPTimeZoneCAIRS = "SIP_Time_Zone_CAIRS";
		public const string FdSIPLocation = "SIP_Location";
		public const string FdSIPLocationCAIRS = "SIP_Location_CAIRS";
		public const string FdSIPPackage = "SIP_Package";
		public const string FdSIPPackageCAIRS = "SIP_Package_CAIRS";
		public const string FdSIPURI = "SIP_URI";
		public const string FdSIPURICAIRS = "SIP_URI_CAIRS";
		public const string FdSIPSubDomain = "SIP_Sub_Domain";
		public const string FdSIPSubDomainCAIRS = "SIP_Sub_Domain_CAIRS";
		public const string FdSIPGroupDN = "SIP_Group_DN";
		public const string FdSIPGroupDNCAIRS = "SIP_Group_DN_CAIRS";
		public const string FdSIPGroupType = "SIP_Group_Type";
		public const string FdSIPGroupTypeCAIRS = "SIP_Group_Type_CAIRS";
		public const string FdCICMUser = "CICM_User";
		public const string FdCICMUserCAIRS = "CICM_User_CAIRS";
		public const string FdEnterprise = "Enterprise";
		public const string FdEnterpriseCAIRS = "Enterprise_CAIRS";
		public const string FdLineClassCodeGUID = "LineClassCodeGUID";
		public const string FdLineClassCodeGUIDCAIRS = "LineClassCodeGUID_CAIRS";
		public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";
		public const string FdDataLineClassCodeGUIDCAIRS = "DataLineClassCodeGUID_CAIRS";
		public const string FdSwitchHuntGroup = "Switch_Hunt_Group";
		public const string FdSwitchHuntGroupCAIRS = "Switch_Hunt_Group_CAIRS";
		public const string FdLHK = "LHK";
		public const string FdLHKCAIRS = "LHK_CAIRS";
		public const string FdFDN = "FDN";
		public const string FdFDNCAIRS = "FDN_CAIRS";
		public const string FdDES = "DES";
		public const string FdDESCAIRS = "DES_CAIRS";
		public const string FdLNRS = "LNRS";
		public const string FdLNRSCAIRS = "LNRS_CAIRS";
		public const string FdLPK = "LPK";
		public const string FdLPKCAIRS = "LPK_CAIRS";
		public const string FdRCO = "RCO";
		public const string FdRCOCAIRS = "RCO_CAIRS";
		public const string FdAST = "AST";
		public const string FdASTCAIRS = "AST_CAIRS";
		public const string FdIAPG = "IAPG";
		public const string FdIAPGCAIRS = "IAPG_CAIRS";
		public const string FdVoiceMail = "VoiceMail";
		public const string FdVoiceMailCAIRS = "VoiceMail_CAIRS";
		/// <summary>
		/// Each group appears as a member GUID column followed by a group GUID column:
		/// CallPickUpGroupMemberGUID before CallPickUpGroupGUID, and likewise for the Intercom
		/// group. Every one of these columns has its own twin.
		/// </summary>
		public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
		public const string FdCallPickUpGroupMemberGUIDCAIRS = "CallPickUpGroupMemberGUID_CAIRS";
		public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
		public const string FdCallPickUpGroupGUIDCAIRS = "CallPickUpGroupGUID_CAIRS";
		public const string FdCPUOptions = "CPU_Options";
		public const string FdCPUOptionsCAIRS = "CPU_Options_CAIRS";
		public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
		public const string FdIntercomGroupMemberGUIDCAIRS = "IntercomGroupMemberGUID_CAIRS";
		public const string FdIntercomGroupGUID = "IntercomGroupGUID";
		public const string FdIntercomGroupGUIDCAIRS = "IntercomGroupGUID_CAIRS";
		public const string FdIntercomAddress = "Intercom_Address";
		public const string FdIntercomAddressCAIRS = "Intercom_Address_CAIRS";
		public const string FdAcdGroupGUID = "AcdGroupGUID";
		public const string FdAcdGroupGUIDCAIRS = "AcdGroupGUID_CAIRS";
		public const string FdOptions = "Options";
		public const string FdOptionsCAIRS = "Options_CAIRS";
		public const string FdLCC = "LCC";
		public const string FdLCCCAIRS = "LCC_CAIRS";
		public const string FdExpansionModule = "Expansion_Module";
		public const string FdExpansionModuleCAIRS = "Expansion_Module_CAIRS";
		/// <summary>
		/// Expansion_Module and Expansion_Module_Count are separate columns. Their identifiers
		/// differ only by the Count suffix, so check which column a caller means before using
		/// either.
		/// </summary>
		public const string FdExpansionModuleCount = "Expansion_Module_Count";
		public const string FdExpansionModuleCountCAIRS = "Expansion_Module_Count_CAIRS";
		/// <summary>
		/// BuildingGUID, Floor, Room and Jack, then Connectivity_Misc_1 to Connectivity_Misc_3,
		/// keep the same base-then-_CAIRS ordering. The Connectivity_Misc run has three numbered
		/// columns with no gaps.
		/// </summary>
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdBuildingGUIDCAIRS = "BuildingGUID_CAIRS";
		public const string FdFloor = "Floor";
		public const string FdFloorCAIRS = "Floor_CAIRS";
		public const string FdRoom = "Room";
		public const string FdRoomCAIRS = "Room_CAIRS";
		public const string FdJack = "Jack";
		public const string FdJackCAIRS = "Jack_CAIRS";
		public const string FdConnectivityMisc1 = "Connectivity_Misc_1";
		public const string FdConnectivityMisc1CAIRS = "Connectivity_Misc_1_CAIRS";
		public const string FdConnectivityMisc2 = "Connectivity_Misc_2";
		public const string FdConnectivityMisc2CAIRS = "Connectivity_Misc_2_CAIRS";
		public const string FdConnectivityMisc3 = "Connectivity_Misc_3";
		public const string FdConnectivityMisc3CAIRS = "Connectivity_Misc_3_CAIRS";
		public const string FdBFTN = "BFTN";
		public const string FdBFTNCAIRS = "BFTN_CAIRS";
		public const string FdChannel = "Channel";
		public const string FdChannelCAIRS = "Channel_CAIRS";
		/// <summary>
		/// PrimaryExtension is a multiword column with no underscore in its value, like
		/// SetMainGUID. Its twin is therefore "PrimaryExtension_CAIRS", not an underscored form.
		/// </summary>
		public const string FdPrimaryExtension = "PrimaryExtension";
		public const string FdPrimaryExtensionCAIRS = "PrimaryExtension_CAIRS";
	}
}
