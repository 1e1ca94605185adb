/*
 * Declares string constants that name a data source and its fields, so other code can refer to
 * them through identifiers instead of repeated literals. The source name and five fields stand
 * alone. Every other field comes as a pair: a plain name and the same name with "_CAIRS" appended,
 * 144 pairs in all. Identifiers take the Fd prefix and drop the value's underscores, so
 * FdInstallDate holds "Install_Date". The class keeps no state and has no methods or call order.
 * Because the members are const, their values are copied into each compiled caller, so a changed
 * value needs those callers rebuilt.
 */
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ConfSetSyncPrimaryAppExisting
{
    /// <summary>
    /// Holds only public const strings and no instance members, so callers read them through the
    /// type name: SchemaDef.FdStatus yields "Status" without creating an object.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Names the data source itself rather than a field. Its value equals the last segment of
		/// this namespace, ConfSetSyncPrimaryAppExisting, and nothing but the literal text keeps
		/// the two equal.
		/// </summary>
		public const string TableOrViewName = "ConfSetSyncPrimaryAppExisting";
		/// <summary>
		/// The bare "GUID" value is unlike every other key ending in GUID here, which all carry a
		/// prefix such as "SetGUID", so none of them can stand in for it.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdSyncProjectGUID = "SyncProjectGUID";
		/// <summary>
		/// The value keeps the underscore that the identifier drops: FdProcessingState maps to
		/// "Processing_State", and FdRecordState below maps to "Record_State" the same way.
		/// </summary>
		public const string FdProcessingState = "Processing_State";
		public const string FdRecordState = "Record_State";
		public const string FdStatus = "Status";
		/// <summary>
		/// The pairs start here. In each pair the plain name is declared first and its twin right
		/// after it, so "SetMainGUID" is followed by "SetMainGUID_CAIRS", and the order alternates
		/// this way to the end of the class.
		/// </summary>
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdSetMainGUIDCAIRS = "SetMainGUID_CAIRS";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdSiteGUIDCAIRS = "SiteGUID_CAIRS";
		/// <summary>
		/// For an underscored value, the identifier drops the underscores and adds CAIRS with none.
		/// "Set_Device_Identifier" becomes FdSetDeviceIdentifier, while FdSetDeviceIdentifierCAIRS
		/// holds "Set_Device_Identifier_CAIRS" with its underscores kept.
		/// </summary>
		public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
		public const string FdSetDeviceIdentifierCAIRS = "Set_Device_Identifier_CAIRS";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdSwitchGUIDCAIRS = "SwitchGUID_CAIRS";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdOrganizationGUIDCAIRS = "OrganizationGUID_CAIRS";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdSubscriberGUIDCAIRS = "SubscriberGUID_CAIRS";
		/// <summary>
		/// This value and its identifier spell Guid in mixed case, "TCOGuid". A case-sensitive
		/// search for "GUID" across these constants therefore misses this pair.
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
		/// <summary>
		/// Acronyms keep their capitals in the identifier: "IP_Address" becomes FdIPAddress, and
		/// "MAC_Address" below becomes FdMACAddress.
		/// </summary>
		public const string FdIPAddress = "IP_Address";
		public const string FdIPAddressCAIRS = "IP_Address_CAIRS";
		public const string FdMACAddress = "MAC_Address";
		public const string FdMACAddressCAIRS = "MAC_Address_CAIRS";
		/// <summary>
		/// Twenty numbered fields follow, Set_Misc_1 through Set_Misc_20, which make 40 constants
		/// with their twins. The number comes before the suffix, as in "Set_Misc_7_CAIRS".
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
		/// <summary>
		/// Coverage paths exist only as 1 and 2, so four constants cover them with their twins.
		/// </summary>
		public const string FdCoveragePath1 = "Coverage_Path_1";
		public const string FdCoveragePath1CAIRS = "Coverage_Path_1_CAIRS";
		public const string FdCoveragePath2 = "Coverage_Path_2";
		public const string FdCoveragePath2CAIRS = "Coverage_Path_2_CAIRS";
		public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
		public const string FdEmergencyResponseLocationGUIDCAIRS = "EmergencyResponseLocationGUID_CAIRS";
		public const string FdSetButtonGUID = "SetButtonGUID";
		public const string FdSetButtonGUIDCAIRS = "SetButtonGUID_CAIRS";
		/// <summary>
		/// "SetGUID" and "SetMainGUID", declared earlier, are distinct values, so using one
		/// constant in place of the other targets a different field.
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
		/// FdDirLinePropsGUID ("DirLinePropsGUID") and FdDirectoryLinePropertiesGUID further down
		/// ("DirectoryLinePropertiesGUID") hold different strings, so they are not interchangeable.
		/// </summary>
		public const string FdDirLinePropsGUID = "DirLinePropsGUID";
		public const string FdDirLinePropsGUIDCAIRS = "DirLinePropsGUID_CAIRS";
		/// <summary>
		/// FdTroublePriority ("Trouble_Priority") is a separate value from
		/// FdTroubleRestorationPriority ("Trouble_Restoration_Priority") declared earlier, and each
		/// has its own _CAIRS partner.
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
		/// Directory misc fields run from 1 to 10, half the count of the Set_Misc group, which
		/// gives 20 constants with their twins.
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
		/// Six keys follow: a base, Data and Voice form each for service and restriction. The
		/// variant word sits just before GUID, as in "ClassOfServiceDataGUID".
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
		/// <summary>
		/// Speed-dial keys put the group number in the middle of the name, as in
		/// "SwitchSpeedDialGroup1GUID". The misc fields differ: there the number ends the base
		/// name.
		/// </summary>
		public const string FdSwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
		public const string FdSwitchSpeedDialGroup1GUIDCAIRS = "SwitchSpeedDialGroup1GUID_CAIRS";
		public const string FdSwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
		public const string FdSwitchSpeedDialGroup2GUIDCAIRS = "SwitchSpeedDialGroup2GUID_CAIRS";
		public const string FdCustomerGroup = "Customer_Group";
		public const string FdCustomerGroupCAIRS = "Customer_Group_CAIRS";
		public const string FdCustomerSubGroup = "Customer_SubGroup";
		public const string FdCustomerSubGroupCAIRS = "Customer_SubGroup_CAIRS";
		/// <summary>
		/// Short upper-case names such as CXGRP and RAX appear unchanged in both the identifier and
		/// the value, and the twin still appends "_CAIRS".
		/// </summary>
		public const string FdCXGRP = "CXGRP";
		public const string FdCXGRPCAIRS = "CXGRP_CAIRS";
		public const string FdRAX = "RAX";
		public const string FdRAXCAIRS = "RAX_CAIRS";
		public const string FdRingType = "Ring_Type";
		public const string FdRingTypeCAIRS = "Ring_Type_CAIRS";
		/// <summary>
		/// Single-word values such as "Password" and "Profile" have no underscore, so the
		/// identifier is just Fd plus the value.
		/// </summary>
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
		/// <summary>
		/// The values "COSNameGUID" and "CORNameGUID" share no text with the ClassOfService and
		/// ClassOfRestriction keys above and are separate fields.
		/// </summary>
		public const string FdCOSNameGUID = "COSNameGUID";
		public const string FdCOSNameGUIDCAIRS = "COSNameGUID_CAIRS";
		public const string FdCORNameGUID = "CORNameGUID";
		public const string FdCORNameGUIDCAIRS = "CORNameGUID_CAIRS";
		public const string FdHunt = "Hunt";
		public const string FdHuntCAIRS = "Hunt_CAIRS";
		/// <summary>
		/// Runs of acronyms merge in the identifier, so "SIP_EP_Name" becomes FdSIPEPName and
		/// "SIP_VMG_Name" becomes FdSIPVMGName. Only the value shows where one part ends.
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
		/// <summary>
		/// FdSIPGroupDN ("SIP_Group_DN") differs from FdSIPDN ("SIP_DN") above only by the Group
		/// part.
		/// </summary>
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
		/// <summary>
		/// This run of short acronyms, from LHK to IAPG, follows the same rule as CXGRP and RAX:
		/// the identifier and the value are identical after the Fd prefix.
		/// </summary>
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
		/// Group keys come in member and group forms: CallPickUpGroupMemberGUID beside
		/// CallPickUpGroupGUID, and the matching intercom pair below. Each of the four has a _CAIRS
		/// twin.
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
		/// <summary>
		/// The identifier copies the mixed-case "Acd" from the value "AcdGroupGUID". It does not
		/// upper-case a part that the value writes in mixed case.
		/// </summary>
		public const string FdAcdGroupGUID = "AcdGroupGUID";
		public const string FdAcdGroupGUIDCAIRS = "AcdGroupGUID_CAIRS";
		public const string FdOptions = "Options";
		public const string FdOptionsCAIRS = "Options_CAIRS";
		public const string FdLCC = "LCC";
		public const string FdLCCCAIRS = "LCC_CAIRS";
		/// <summary>
		/// FdExpansionModule and FdExpansionModuleCount share a prefix, so a prefix match on
		/// "Expansion_Module" finds both "Expansion_Module" and "Expansion_Module_Count".
		/// </summary>
		public const string FdExpansionModule = "Expansion_Module";
		public const string FdExpansionModuleCAIRS = "Expansion_Module_CAIRS";
		public const string FdExpansionModuleCount = "Expansion_Module_Count";
		public const string FdExpansionModuleCountCAIRS = "Expansion_Module_Count_CAIRS";
		/// <summary>
		/// BuildingGUID, Floor, Room and Jack are followed by three connectivity misc fields
		/// numbered 1 to 3, each paired.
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
		/// <summary>
		/// FdChannel ("Channel") is a separate value from FdButtonChannel ("Button_Channel"),
		/// declared with the button fields.
		/// </summary>
		public const string FdChannel = "Channel";
		public const string FdChannelCAIRS = "Channel_CAIRS";
		/// <summary>
		/// This is the final pair. Its multi-word value "PrimaryExtension" has no underscore,
		/// unlike most multi-word values here, so its twin is "PrimaryExtension_CAIRS".
		/// </summary>
		public const string FdPrimaryExtension = "PrimaryExtension";
		public const string FdPrimaryExtensionCAIRS = "PrimaryExtension_CAIRS";
	}
}
