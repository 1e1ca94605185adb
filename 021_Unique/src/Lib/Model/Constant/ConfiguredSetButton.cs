/*
 * Names the ConfiguredSetButton table and its ninety-seven columns, as an ordered array and as
 * matching named constants in the same order. The array lets code walk every column, and the
 * constants let code name one column without retyping its string. Both lists are kept by hand, so
 * adding or renaming a column means editing both at matching positions.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfiguredSetButton
	{
		public const string TableName = "ConfiguredSetButton";

		/// <summary>
		/// Fields.Length is 97. GUID is Fields[2], not Fields[0]: ConfSetButtonType and
		/// Appearance_Type come first, so code that treats the first entry as the key would pick
		/// the wrong column. readonly fixes only the array reference, so writing to an element
		/// changes the list seen by every user of the class.
		/// </summary>
		public static readonly string[] Fields = new string[] { "ConfSetButtonType", "Appearance_Type", "GUID", "SetGUID", "Button_Number", "Button_Type", "Button_Channel", "NumberPlanListingGUID", "Key_Dial_Tone_Feature", "Active_Or_Suspended", "Public_Display_Name", "Private_Display_Name", "IntercomGroupMemberGUID", "IntercomGroupGUID", "Intercom_Address", "CallPickUpGroupMemberGUID", "CallPickUpGroupGUID", "CPU_Options", "AutomaticCallDistributionMemberGUID", "AcdGroupGUID", "Position", "Is_Primary", "ClassOfServiceGUID", "COSNameGUID", "ClassOfRestrictionGUID", "CORNameGUID", "ClassOfServiceDataGUID", "ClassOfRestrictionDataGUID", "DirectoryLinePropertiesGUID", "SwitchGUID", "PortGUID", "ClassOfServiceVoiceGUID", "ClassOfRestrictionVoiceGUID", "SwitchSpeedDialGroup1GUID", "SwitchSpeedDialGroup2GUID", "Customer_Group", "Customer_SubGroup", "CXGRP", "RAX", "Ring_Type", "Password", "Profile", "FeaturePackageGUID", "ILNATT", "Zone", "Hunt", "SIP_Client_Type", "SIP_EP_Name", "SIP_VMG_Name", "SIP_DN", "SIP_Time_Zone", "SIP_Location", "SIP_Package", "SIP_URI", "SIP_Sub_Domain", "SIP_Group_DN", "SIP_Group_Type", "CICM_User", "Enterprise", "LineClassCodeGUID", "DataLineClassCodeGUID", "Switch_Hunt_Group", "LHK", "FDN", "DES", "LNRS", "LPK", "RCO", "AST", "IAPG", "VoiceMail", "DirectoryLineGUID", "PrimaryDirectoryLineListingGUID", "SetButtonGUID", "DirLinePropsGUID", "Trouble_Priority", "Yearly_Audit_Date", "Install_Date", "Personnel", "Job_Description", "Office_Symbol", "Contact_Phone_Number", "Key_Word", "Long_Display_Name", "Publishing", "Alt_Number", "Directory_Misc_1", "Directory_Misc_2", "Directory_Misc_3", "Directory_Misc_4", "Directory_Misc_5", "Directory_Misc_6", "Directory_Misc_7", "Directory_Misc_8", "Directory_Misc_9", "Directory_Misc_10", "Call_Appearance_Number" };

		/// <summary>
		/// Each constant equals its own name, so Field.Ring_Type is the string Ring_Type. Referring
		/// to a constant that does not exist fails the build, where a misspelt string literal would
		/// not.
		/// </summary>
		public static class Field
		{
			public const string ConfSetButtonType = "ConfSetButtonType";
			public const string Appearance_Type = "Appearance_Type";
			/// <summary>
			/// GUID and SetButtonGUID are separate columns, and this list does not show how their
			/// values relate.
			/// </summary>
			public const string GUID = "GUID";
			public const string SetGUID = "SetGUID";
			public const string Button_Number = "Button_Number";
			public const string Button_Type = "Button_Type";
			public const string Button_Channel = "Button_Channel";
			public const string NumberPlanListingGUID = "NumberPlanListingGUID";
			public const string Key_Dial_Tone_Feature = "Key_Dial_Tone_Feature";
			public const string Active_Or_Suspended = "Active_Or_Suspended";
			public const string Public_Display_Name = "Public_Display_Name";
			public const string Private_Display_Name = "Private_Display_Name";
			public const string IntercomGroupMemberGUID = "IntercomGroupMemberGUID";
			public const string IntercomGroupGUID = "IntercomGroupGUID";
			public const string Intercom_Address = "Intercom_Address";
			public const string CallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
			public const string CallPickUpGroupGUID = "CallPickUpGroupGUID";
			public const string CPU_Options = "CPU_Options";
			public const string AutomaticCallDistributionMemberGUID = "AutomaticCallDistributionMemberGUID";
			public const string AcdGroupGUID = "AcdGroupGUID";
			public const string Position = "Position";
			public const string Is_Primary = "Is_Primary";
			/// <summary>
			/// Service and restriction columns each come in several variants: ClassOfServiceGUID,
			/// COSNameGUID, ClassOfServiceDataGUID and ClassOfServiceVoiceGUID, with matching
			/// restriction columns. These are distinct strings and not interchangeable.
			/// </summary>
			public const string ClassOfServiceGUID = "ClassOfServiceGUID";
			public const string COSNameGUID = "COSNameGUID";
			public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
			public const string CORNameGUID = "CORNameGUID";
			public const string ClassOfServiceDataGUID = "ClassOfServiceDataGUID";
			public const string ClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
			/// <summary>
			/// DirectoryLinePropertiesGUID here (Fields[28]) and DirLinePropsGUID at Fields[74] are
			/// two different strings. Neither is an alias of the other, so code must use the one it
			/// means.
			/// </summary>
			public const string DirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string PortGUID = "PortGUID";
			public const string ClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
			public const string ClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
			/// <summary>
			/// SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID are adjacent, at Fields[33]
			/// and Fields[34].
			/// </summary>
			public const string SwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
			public const string SwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
			public const string Customer_Group = "Customer_Group";
			public const string Customer_SubGroup = "Customer_SubGroup";
			/// <summary>
			/// Short upper-case names such as CXGRP, RAX and ILNATT, and the run from LHK to IAPG,
			/// are kept verbatim; the constants carry nothing beyond the string.
			/// </summary>
			public const string CXGRP = "CXGRP";
			public const string RAX = "RAX";
			public const string Ring_Type = "Ring_Type";
			/// <summary>
			/// Password is only a column-name string; nothing in this class holds or reads a value
			/// for it.
			/// </summary>
			public const string Password = "Password";
			public const string Profile = "Profile";
			public const string FeaturePackageGUID = "FeaturePackageGUID";
			public const string ILNATT = "ILNATT";
			public const string Zone = "Zone";
			public const string Hunt = "Hunt";
			/// <summary>
			/// The eleven SIP_ columns run consecutively from Fields[46] to Fields[56],
			/// SIP_Client_Type to SIP_Group_Type.
			/// </summary>
			public const string SIP_Client_Type = "SIP_Client_Type";
			public const string SIP_EP_Name = "SIP_EP_Name";
			public const string SIP_VMG_Name = "SIP_VMG_Name";
			public const string SIP_DN = "SIP_DN";
			public const string SIP_Time_Zone = "SIP_Time_Zone";
			public const string SIP_Location = "SIP_Location";
			public const string SIP_Package = "SIP_Package";
			public const string SIP_URI = "SIP_URI";
			public const string SIP_Sub_Domain = "SIP_Sub_Domain";
			public const string SIP_Group_DN = "SIP_Group_DN";
			public const string SIP_Group_Type = "SIP_Group_Type";
			public const string CICM_User = "CICM_User";
			public const string Enterprise = "Enterprise";
			public const string LineClassCodeGUID = "LineClassCodeGUID";
			public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const string Switch_Hunt_Group = "Switch_Hunt_Group";
			public const string LHK = "LHK";
			public const string FDN = "FDN";
			public const string DES = "DES";
			public const string LNRS = "LNRS";
			public const string LPK = "LPK";
			public const string RCO = "RCO";
			public const string AST = "AST";
			public const string IAPG = "IAPG";
			public const string VoiceMail = "VoiceMail";
			/// <summary>
			/// DirectoryLineGUID, PrimaryDirectoryLineListingGUID, SetButtonGUID and
			/// DirLinePropsGUID sit together at Fields[71] to Fields[74].
			/// </summary>
			public const string DirectoryLineGUID = "DirectoryLineGUID";
			public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
			public const string SetButtonGUID = "SetButtonGUID";
			public const string DirLinePropsGUID = "DirLinePropsGUID";
			public const string Trouble_Priority = "Trouble_Priority";
			public const string Yearly_Audit_Date = "Yearly_Audit_Date";
			public const string Install_Date = "Install_Date";
			public const string Personnel = "Personnel";
			public const string Job_Description = "Job_Description";
			public const string Office_Symbol = "Office_Symbol";
			public const string Contact_Phone_Number = "Contact_Phone_Number";
			public const string Key_Word = "Key_Word";
			public const string Long_Display_Name = "Long_Display_Name";
			public const string Publishing = "Publishing";
			public const string Alt_Number = "Alt_Number";
			/// <summary>
			/// Directory_Misc_1 to Directory_Misc_10 fill Fields[86] to Fields[95]. Each numbered
			/// entry is spelled out on its own, so adding an eleventh means a new constant and a
			/// new array entry.
			/// </summary>
			public const string Directory_Misc_1 = "Directory_Misc_1";
			public const string Directory_Misc_2 = "Directory_Misc_2";
			public const string Directory_Misc_3 = "Directory_Misc_3";
			public const string Directory_Misc_4 = "Directory_Misc_4";
			public const string Directory_Misc_5 = "Directory_Misc_5";
			public const string Directory_Misc_6 = "Directory_Misc_6";
			public const string Directory_Misc_7 = "Directory_Misc_7";
			public const string Directory_Misc_8 = "Directory_Misc_8";
			public const string Directory_Misc_9 = "Directory_Misc_9";
			public const string Directory_Misc_10 = "Directory_Misc_10";
			/// <summary>
			/// Call_Appearance_Number is the last entry, Fields[96]. A column appended to the array
			/// should also be appended here to keep the two lists in step.
			/// </summary>
			public const string Call_Appearance_Number = "Call_Appearance_Number";
		}
	}
}
