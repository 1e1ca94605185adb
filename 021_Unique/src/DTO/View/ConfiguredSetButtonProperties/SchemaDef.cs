/*
 * Holds the name of the ConfiguredSetButtonProperties table or view and one string constant per
 * column, so other code can refer to column names by symbol instead of by literal text. Each Fd
 * constant holds the exact column spelling, underscores included, while the constant's own name
 * drops them. SchemaName in this namespace produces the same names at run time, and nothing in
 * this code ties the two lists together, so they must be kept in step by hand.
 */
using Unique.DTO;

namespace Unique.DTO.View.ConfiguredSetButtonProperties
{
	/// <summary>
	/// The class has only const members, so callers read SchemaDef.FdX directly and never need an
	/// instance. Because these are C# constants, their values are copied into any assembly that
	/// uses them when it is compiled, so a changed value reaches those callers only after they are
	/// rebuilt.
	/// </summary>
	public class SchemaDef 
	{
		/// <summary>
		/// The same text is returned by SchemaName.TableOrViewName and is also hard-coded as the
		/// prefix in every SchemaName method, so a rename must be made in all three places.
		/// </summary>
		public const string TableOrViewName = "ConfiguredSetButtonProperties";
		/// <summary>
		/// Each name here is Fd followed by the column text with underscores removed, while the
		/// value keeps the stored spelling: FdSetButtonGUID is "SetButtonGUID" and FdButtonNumber
		/// below is "Button_Number".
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
		/// FdDirLinePropsGUID and FdDirectoryLinePropertiesGUID further down hold different column
		/// names, so they must not be merged or swapped.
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
		/// The ten Directory_Misc constants are written out one by one, with no indexed access, so
		/// a column numbered past 10 needs a new constant here and a new method in SchemaName.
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
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdPortGUID = "PortGUID";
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
		/// For short names such as this one, FdRAX or FdLHK, the value has no underscores to drop,
		/// so the constant is simply Fd followed by the unchanged value.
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
		/// <summary>
		/// This is the last column in the list, and SchemaName ends with FnIntercomAddress
		/// returning the same text, so a column added after this one needs a matching method there.
		/// </summary>
		public const string FdIntercomAddress = "Intercom_Address";
	}
}
