/*
 * Holds the view name and the column names of the ConfiguredSetButtons view as public string
 * constants, so other code can name columns without repeating literals. Each constant's value, not
 * its identifier, is the text that reaches the database, and identifiers drop the underscores that
 * the values keep. Because they are `const`, the values are compiled into every caller. Changing
 * one therefore needs those callers rebuilt as well as this class. The other view files in this
 * folder pair a class like this with a SchemaName class that reads the constants and can prefix
 * them with the view name.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetButtons
{
  /// <summary>
  /// Has no instance state and no methods, so it is used only through its type name, for example
  /// SchemaDef.FdSetGUID.
  /// </summary>
  public class SchemaDef
  {
    /// <summary>
    /// TableOrViewName and FdSetMainGUID share this line. TableOrViewName holds the bare view name,
    /// with no schema prefix and no brackets.
    /// </summary>
    public const string TableOrViewName = "ConfiguredSetButtons";    public const string FdSetMainGUID = "SetMainGUID";
    public const string FdSiteGUID = "SiteGUID";
    /// <summary>
    /// The identifier and the value are spelled differently: FdSetDeviceIdentifier yields
    /// "Set_Device_Identifier". Renaming the identifier is harmless, but editing the string changes
    /// which column every user of the constant addresses.
    /// </summary>
    public const string FdSetDeviceIdentifier = "Set_Device_Identifier";
    public const string FdSwitchGUID = "SwitchGUID";
    public const string FdOrganizationGUID = "OrganizationGUID";
    public const string FdSubscriberGUID = "SubscriberGUID";
    /// <summary>
    /// The value keeps the casing "TCOGuid" rather than the "GUID" used by most other values here.
    /// Code that compares names case-sensitively must use this exact text.
    /// </summary>
    public const string FdTCOGuid = "TCOGuid";
    public const string FdSetTemplateGUID = "SetTemplateGUID";
    public const string FdSetTypeGUID = "SetTypeGUID";
    public const string FdPortGUID = "PortGUID";
    public const string FdPortDescription = "PortDescription";
    public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID";
    public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
    public const string FdIPAddress = "IP_Address";
    public const string FdMACAddress = "MAC_Address";
    /// <summary>
    /// The Set_Misc columns run from 1 to 20 with no gaps, one constant per number.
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
    /// <summary>
    /// Names with no "GUID" suffix, such as this one and the two Coverage_Path entries below, are
    /// held as written. Nothing here records their column types.
    /// </summary>
    public const string FdSetNameInSwitch = "Set_Name_In_Switch";
    public const string FdHybridDigital = "Hybrid_Digital";
    public const string FdPrimaryNumberButton = "Primary_Number_Button";
    public const string FdCoveragePath1 = "Coverage_Path_1";
    public const string FdCoveragePath2 = "Coverage_Path_2";
    public const string FdEmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
    /// <summary>
    /// The per-button columns start here (SetButtonGUID, SetGUID, Button_Number, Button_Type,
    /// Button_Channel), next to the set-level columns above.
    /// </summary>
    public const string FdSetButtonGUID = "SetButtonGUID";
    public const string FdSetGUID = "SetGUID";
    public const string FdButtonNumber = "Button_Number";
    public const string FdButtonType = "Button_Type";
    public const string FdButtonChannel = "Button_Channel";
    public const string FdDirectoryLineGUID = "DirectoryLineGUID";
    public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
    public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
    /// <summary>
    /// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two separate column names.
    /// Neither can stand in for the other.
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
    /// The Directory_Misc columns run from 1 to 10, separate from the twenty Set_Misc columns
    /// above.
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
    /// For short upper-case names like this one, the value equals the identifier after the Fd
    /// prefix, so the identifier can be read as the column text.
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
    /// The SIP_ columns follow, and each keeps its underscores in the value, for example
    /// FdSIPEPName gives "SIP_EP_Name".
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
    /// <summary>
    /// LineClassCodeGUID and DataLineClassCodeGUID are distinct columns, each with its own
    /// constant.
    /// </summary>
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
    /// <summary>
    /// Both a member GUID and a group GUID exist for call pickup here, and likewise for intercom
    /// below, so pick the constant that matches the column needed.
    /// </summary>
    public const string FdCallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
    public const string FdCallPickUpGroupGUID = "CallPickUpGroupGUID";
    public const string FdCPUOptions = "CPU_Options";
    public const string FdIntercomGroupMemberGUID = "IntercomGroupMemberGUID";
    public const string FdIntercomGroupGUID = "IntercomGroupGUID";
    public const string FdIntercomAddress = "Intercom_Address";
    /// <summary>
    /// The last constant shares its line with the class's closing brace, so new constants go before
    /// that brace.
    /// </summary>
    public const string FdAcdGroupGUID = "AcdGroupGUID";  }
}
