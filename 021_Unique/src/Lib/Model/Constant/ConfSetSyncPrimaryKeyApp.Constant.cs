/*
 * Gives the table name and every column name of ConfSetSyncPrimaryKeyApp as string constants, so
 * other code can refer to columns through members instead of literals. Each constant's value is
 * exactly its own identifier. After the first five columns, every name comes in a pair: the plain
 * name, then a twin whose text is that name with _CAIRS appended. The nested Field class exposes
 * each name on its own. The Fields array lists all 293 names in declaration order for code that
 * needs the whole column set. The only runtime state is that array, built once by the type
 * initializer.
 */
namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Being static, the class can't be instantiated or inherited and is reached only through its
    /// members. Its identifier and the TableName text are the same word, so renaming one without
    /// the other leaves them out of step.
    /// </summary>
    public static class ConfSetSyncPrimaryKeyApp
    {
        /// <summary>
        /// This is a const, so C# copies its text into every assembly that reads it when that
        /// assembly is compiled. Changing the table name therefore requires rebuilding those
        /// assemblies as well; until then they keep the old text.
        /// </summary>
        public const string TableName = "ConfSetSyncPrimaryKeyApp";

        /// <summary>
        /// Every member here is a const string whose value repeats its identifier; for example
        /// Field.Set_Misc_7 is "Set_Misc_7". The identifiers mix PascalCase, underscores and
        /// all-capital forms, and the text keeps each spelling and case. Under the default ordinal
        /// string comparison, "TCOGuid" and "TCOGUID" are therefore different keys.
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// GUID, SyncProjectGUID, Processing_State, Record_State and Status are the only names
            /// without a _CAIRS twin. They take indexes 0 to 4 in Fields, and every name after them
            /// belongs to a pair.
            /// </summary>
            public const string GUID = "GUID";
            public const string SyncProjectGUID = "SyncProjectGUID";
            /// <summary>
            /// Processing_State, Record_State and the Status constant below are three distinct
            /// columns with distinct text. None of them is paired, so no "_CAIRS" form of any of
            /// them exists here.
            /// </summary>
            public const string Processing_State = "Processing_State";
            public const string Record_State = "Record_State";
            public const string Status = "Status";
            /// <summary>
            /// From here to the end, each column is declared as a pair: the plain name first, then
            /// the same name with _CAIRS appended. SetMainGUID (index 5) and SetMainGUID_CAIRS
            /// (index 6) open the 144 pairs. As a result, plain names sit at the odd indexes 5 to
            /// 291 of Fields and their twins at the even indexes 6 to 292.
            /// </summary>
            public const string SetMainGUID = "SetMainGUID";
            /// <summary>
            /// Adding a pair needs both constants and both Fields entries to keep the alternating
            /// layout; leaving out the twin would move every later plain name onto an even index.
            /// Each plain name is also a prefix of its own twin, so "SetMainGUID" matches the start
            /// of "SetMainGUID_CAIRS". Only whole-string comparison tells the two apart.
            /// </summary>
            public const string SetMainGUID_CAIRS = "SetMainGUID_CAIRS";
            public const string SiteGUID = "SiteGUID";
            public const string SiteGUID_CAIRS = "SiteGUID_CAIRS";
            public const string Set_Device_Identifier = "Set_Device_Identifier";
            public const string Set_Device_Identifier_CAIRS = "Set_Device_Identifier_CAIRS";
            public const string SwitchGUID = "SwitchGUID";
            public const string SwitchGUID_CAIRS = "SwitchGUID_CAIRS";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string OrganizationGUID_CAIRS = "OrganizationGUID_CAIRS";
            public const string SubscriberGUID = "SubscriberGUID";
            public const string SubscriberGUID_CAIRS = "SubscriberGUID_CAIRS";
            /// <summary>
            /// Unlike the other identifier names, which end in "GUID", this one ends in "Guid", and
            /// the value keeps that casing. Its twin is accordingly "TCOGuid_CAIRS", not
            /// "TCOGUID_CAIRS".
            /// </summary>
            public const string TCOGuid = "TCOGuid";
            public const string TCOGuid_CAIRS = "TCOGuid_CAIRS";
            public const string SetTemplateGUID = "SetTemplateGUID";
            public const string SetTemplateGUID_CAIRS = "SetTemplateGUID_CAIRS";
            public const string SetTypeGUID = "SetTypeGUID";
            public const string SetTypeGUID_CAIRS = "SetTypeGUID_CAIRS";
            public const string PortGUID = "PortGUID";
            public const string PortGUID_CAIRS = "PortGUID_CAIRS";
            public const string PortDescription = "PortDescription";
            public const string PortDescription_CAIRS = "PortDescription_CAIRS";
            public const string FeatureKeyMapGUID = "FeatureKeyMapGUID";
            public const string FeatureKeyMapGUID_CAIRS = "FeatureKeyMapGUID_CAIRS";
            /// <summary>
            /// This is a separate pair from Trouble_Priority further down; the two names differ
            /// only by the Restoration_ part. Because each has its own Fields slot (29 here, 105
            /// for Trouble_Priority), swapping them would move data between columns without any
            /// error.
            /// </summary>
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Trouble_Restoration_Priority_CAIRS = "Trouble_Restoration_Priority_CAIRS";
            public const string IP_Address = "IP_Address";
            public const string IP_Address_CAIRS = "IP_Address_CAIRS";
            public const string MAC_Address = "MAC_Address";
            public const string MAC_Address_CAIRS = "MAC_Address_CAIRS";
            /// <summary>
            /// Set_Misc_1 through Set_Misc_20 are twenty numbered pairs, forty entries in all,
            /// occupying Fields indexes 35 to 74. For example, Set_Misc_1 is at 35, its twin at 36,
            /// and Set_Misc_20_CAIRS at 74.
            /// </summary>
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_1_CAIRS = "Set_Misc_1_CAIRS";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_2_CAIRS = "Set_Misc_2_CAIRS";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_3_CAIRS = "Set_Misc_3_CAIRS";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_4_CAIRS = "Set_Misc_4_CAIRS";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_5_CAIRS = "Set_Misc_5_CAIRS";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_6_CAIRS = "Set_Misc_6_CAIRS";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_7_CAIRS = "Set_Misc_7_CAIRS";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_8_CAIRS = "Set_Misc_8_CAIRS";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_9_CAIRS = "Set_Misc_9_CAIRS";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_10_CAIRS = "Set_Misc_10_CAIRS";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_11_CAIRS = "Set_Misc_11_CAIRS";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_12_CAIRS = "Set_Misc_12_CAIRS";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_13_CAIRS = "Set_Misc_13_CAIRS";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_14_CAIRS = "Set_Misc_14_CAIRS";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_15_CAIRS = "Set_Misc_15_CAIRS";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_16_CAIRS = "Set_Misc_16_CAIRS";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_17_CAIRS = "Set_Misc_17_CAIRS";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_18_CAIRS = "Set_Misc_18_CAIRS";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_19_CAIRS = "Set_Misc_19_CAIRS";
            /// <summary>
            /// The numbering stops at 20. A twenty-first pair would be declared after
            /// Set_Misc_20_CAIRS and inserted into Fields before Set_Name_In_Switch to keep
            /// declaration order, which raises every later index by two.
            /// </summary>
            public const string Set_Misc_20 = "Set_Misc_20";
            public const string Set_Misc_20_CAIRS = "Set_Misc_20_CAIRS";
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            public const string Set_Name_In_Switch_CAIRS = "Set_Name_In_Switch_CAIRS";
            public const string Hybrid_Digital = "Hybrid_Digital";
            public const string Hybrid_Digital_CAIRS = "Hybrid_Digital_CAIRS";
            public const string Primary_Number_Button = "Primary_Number_Button";
            public const string Primary_Number_Button_CAIRS = "Primary_Number_Button_CAIRS";
            /// <summary>
            /// There are only two coverage path pairs, numbered 1 and 2, at Fields indexes 81 to
            /// 84. Any code that builds these names from a number finds no Coverage_Path_3.
            /// </summary>
            public const string Coverage_Path_1 = "Coverage_Path_1";
            public const string Coverage_Path_1_CAIRS = "Coverage_Path_1_CAIRS";
            public const string Coverage_Path_2 = "Coverage_Path_2";
            public const string Coverage_Path_2_CAIRS = "Coverage_Path_2_CAIRS";
            public const string EmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
            public const string EmergencyResponseLocationGUID_CAIRS = "EmergencyResponseLocationGUID_CAIRS";
            /// <summary>
            /// SetButtonGUID and SetGUID are columns distinct from SetMainGUID near the top. Each
            /// of the three has its own pair and its own Fields slots (5, 87 and 89 for the plain
            /// names).
            /// </summary>
            public const string SetButtonGUID = "SetButtonGUID";
            public const string SetButtonGUID_CAIRS = "SetButtonGUID_CAIRS";
            public const string SetGUID = "SetGUID";
            public const string SetGUID_CAIRS = "SetGUID_CAIRS";
            /// <summary>
            /// Button_Number, Button_Type and Button_Channel are three consecutive pairs.
            /// Button_Channel has different text from the plain Channel pair near the end, even
            /// though one name contains the other.
            /// </summary>
            public const string Button_Number = "Button_Number";
            public const string Button_Number_CAIRS = "Button_Number_CAIRS";
            public const string Button_Type = "Button_Type";
            public const string Button_Type_CAIRS = "Button_Type_CAIRS";
            public const string Button_Channel = "Button_Channel";
            public const string Button_Channel_CAIRS = "Button_Channel_CAIRS";
            /// <summary>
            /// DirectoryLineGUID, NumberPlanListingGUID and PrimaryDirectoryLineListingGUID are
            /// three separate identifier columns, each with its own twin, at indexes 97 to 102.
            /// </summary>
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            public const string DirectoryLineGUID_CAIRS = "DirectoryLineGUID_CAIRS";
            public const string NumberPlanListingGUID = "NumberPlanListingGUID";
            public const string NumberPlanListingGUID_CAIRS = "NumberPlanListingGUID_CAIRS";
            public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
            public const string PrimaryDirectoryLineListingGUID_CAIRS = "PrimaryDirectoryLineListingGUID_CAIRS";
            /// <summary>
            /// DirLinePropsGUID and DirectoryLinePropertiesGUID further down are two different
            /// constants with different text. A lookup by one name won't match the other, so each
            /// must be referenced by its own spelling.
            /// </summary>
            public const string DirLinePropsGUID = "DirLinePropsGUID";
            public const string DirLinePropsGUID_CAIRS = "DirLinePropsGUID_CAIRS";
            public const string Trouble_Priority = "Trouble_Priority";
            public const string Trouble_Priority_CAIRS = "Trouble_Priority_CAIRS";
            /// <summary>
            /// Entries here are only names; nothing in this class fixes a column's type. Date
            /// columns such as this one and Install_Date are plain strings like every other entry.
            /// </summary>
            public const string Yearly_Audit_Date = "Yearly_Audit_Date";
            public const string Yearly_Audit_Date_CAIRS = "Yearly_Audit_Date_CAIRS";
            public const string Install_Date = "Install_Date";
            public const string Install_Date_CAIRS = "Install_Date_CAIRS";
            public const string Personnel = "Personnel";
            public const string Personnel_CAIRS = "Personnel_CAIRS";
            public const string Job_Description = "Job_Description";
            public const string Job_Description_CAIRS = "Job_Description_CAIRS";
            public const string Office_Symbol = "Office_Symbol";
            public const string Office_Symbol_CAIRS = "Office_Symbol_CAIRS";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string Contact_Phone_Number_CAIRS = "Contact_Phone_Number_CAIRS";
            public const string Key_Word = "Key_Word";
            public const string Key_Word_CAIRS = "Key_Word_CAIRS";
            /// <summary>
            /// Public_Display_Name, Private_Display_Name and Long_Display_Name are three pairs
            /// sharing the _Display_Name ending, at indexes 121 to 126. Matching by suffix would
            /// hit all three plain names at once.
            /// </summary>
            public const string Public_Display_Name = "Public_Display_Name";
            public const string Public_Display_Name_CAIRS = "Public_Display_Name_CAIRS";
            public const string Private_Display_Name = "Private_Display_Name";
            public const string Private_Display_Name_CAIRS = "Private_Display_Name_CAIRS";
            public const string Long_Display_Name = "Long_Display_Name";
            public const string Long_Display_Name_CAIRS = "Long_Display_Name_CAIRS";
            public const string Publishing = "Publishing";
            public const string Publishing_CAIRS = "Publishing_CAIRS";
            public const string Alt_Number = "Alt_Number";
            public const string Alt_Number_CAIRS = "Alt_Number_CAIRS";
            /// <summary>
            /// Directory_Misc_1 to Directory_Misc_10 are ten numbered pairs at Fields indexes 131
            /// to 150. For example, Directory_Misc_1 is at 131 and Directory_Misc_10_CAIRS at 150.
            /// </summary>
            public const string Directory_Misc_1 = "Directory_Misc_1";
            public const string Directory_Misc_1_CAIRS = "Directory_Misc_1_CAIRS";
            public const string Directory_Misc_2 = "Directory_Misc_2";
            public const string Directory_Misc_2_CAIRS = "Directory_Misc_2_CAIRS";
            public const string Directory_Misc_3 = "Directory_Misc_3";
            public const string Directory_Misc_3_CAIRS = "Directory_Misc_3_CAIRS";
            public const string Directory_Misc_4 = "Directory_Misc_4";
            public const string Directory_Misc_4_CAIRS = "Directory_Misc_4_CAIRS";
            public const string Directory_Misc_5 = "Directory_Misc_5";
            public const string Directory_Misc_5_CAIRS = "Directory_Misc_5_CAIRS";
            public const string Directory_Misc_6 = "Directory_Misc_6";
            public const string Directory_Misc_6_CAIRS = "Directory_Misc_6_CAIRS";
            public const string Directory_Misc_7 = "Directory_Misc_7";
            public const string Directory_Misc_7_CAIRS = "Directory_Misc_7_CAIRS";
            public const string Directory_Misc_8 = "Directory_Misc_8";
            public const string Directory_Misc_8_CAIRS = "Directory_Misc_8_CAIRS";
            public const string Directory_Misc_9 = "Directory_Misc_9";
            public const string Directory_Misc_9_CAIRS = "Directory_Misc_9_CAIRS";
            public const string Directory_Misc_10 = "Directory_Misc_10";
            public const string Directory_Misc_10_CAIRS = "Directory_Misc_10_CAIRS";
            public const string Call_Appearance_Number = "Call_Appearance_Number";
            public const string Call_Appearance_Number_CAIRS = "Call_Appearance_Number_CAIRS";
            public const string Active_Or_Suspended = "Active_Or_Suspended";
            public const string Active_Or_Suspended_CAIRS = "Active_Or_Suspended_CAIRS";
            public const string DirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
            public const string DirectoryLinePropertiesGUID_CAIRS = "DirectoryLinePropertiesGUID_CAIRS";
            /// <summary>
            /// The class-of-service and class-of-restriction columns each come in plain, Data and
            /// Voice variants. That makes six pairs in all, at indexes 157 to 168, from
            /// ClassOfServiceGUID to ClassOfRestrictionVoiceGUID_CAIRS.
            /// </summary>
            public const string ClassOfServiceGUID = "ClassOfServiceGUID";
            public const string ClassOfServiceGUID_CAIRS = "ClassOfServiceGUID_CAIRS";
            public const string ClassOfServiceDataGUID = "ClassOfServiceDataGUID";
            public const string ClassOfServiceDataGUID_CAIRS = "ClassOfServiceDataGUID_CAIRS";
            public const string ClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
            public const string ClassOfServiceVoiceGUID_CAIRS = "ClassOfServiceVoiceGUID_CAIRS";
            public const string ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
            public const string ClassOfRestrictionGUID_CAIRS = "ClassOfRestrictionGUID_CAIRS";
            public const string ClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
            public const string ClassOfRestrictionDataGUID_CAIRS = "ClassOfRestrictionDataGUID_CAIRS";
            public const string ClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
            public const string ClassOfRestrictionVoiceGUID_CAIRS = "ClassOfRestrictionVoiceGUID_CAIRS";
            /// <summary>
            /// Here the number sits inside the name, not at its end. The suffix is still appended
            /// after the full name, so the twin is "SwitchSpeedDialGroup1GUID_CAIRS", at index 170.
            /// </summary>
            public const string SwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
            public const string SwitchSpeedDialGroup1GUID_CAIRS = "SwitchSpeedDialGroup1GUID_CAIRS";
            public const string SwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
            public const string SwitchSpeedDialGroup2GUID_CAIRS = "SwitchSpeedDialGroup2GUID_CAIRS";
            public const string Customer_Group = "Customer_Group";
            public const string Customer_Group_CAIRS = "Customer_Group_CAIRS";
            public const string Customer_SubGroup = "Customer_SubGroup";
            public const string Customer_SubGroup_CAIRS = "Customer_SubGroup_CAIRS";
            public const string CXGRP = "CXGRP";
            public const string CXGRP_CAIRS = "CXGRP_CAIRS";
            public const string RAX = "RAX";
            public const string RAX_CAIRS = "RAX_CAIRS";
            public const string Ring_Type = "Ring_Type";
            public const string Ring_Type_CAIRS = "Ring_Type_CAIRS";
            public const string Password = "Password";
            public const string Password_CAIRS = "Password_CAIRS";
            public const string Profile = "Profile";
            public const string Profile_CAIRS = "Profile_CAIRS";
            public const string FeaturePackageGUID = "FeaturePackageGUID";
            public const string FeaturePackageGUID_CAIRS = "FeaturePackageGUID_CAIRS";
            public const string ILNATT = "ILNATT";
            public const string ILNATT_CAIRS = "ILNATT_CAIRS";
            public const string Zone = "Zone";
            public const string Zone_CAIRS = "Zone_CAIRS";
            public const string Key_Dial_Tone_Feature = "Key_Dial_Tone_Feature";
            public const string Key_Dial_Tone_Feature_CAIRS = "Key_Dial_Tone_Feature_CAIRS";
            /// <summary>
            /// COSNameGUID and CORNameGUID are their own pairs with their own text, separate from
            /// the ClassOfServiceGUID and ClassOfRestrictionGUID pairs above.
            /// </summary>
            public const string COSNameGUID = "COSNameGUID";
            public const string COSNameGUID_CAIRS = "COSNameGUID_CAIRS";
            public const string CORNameGUID = "CORNameGUID";
            public const string CORNameGUID_CAIRS = "CORNameGUID_CAIRS";
            /// <summary>
            /// Hunt and Switch_Hunt_Group further down are separate pairs with different text.
            /// "Hunt" is contained in the longer name, so only whole-string comparison keeps them
            /// apart.
            /// </summary>
            public const string Hunt = "Hunt";
            public const string Hunt_CAIRS = "Hunt_CAIRS";
            /// <summary>
            /// The SIP_ block holds eleven consecutive pairs, from SIP_Client_Type at index 201 to
            /// SIP_Group_Type_CAIRS at index 222.
            /// </summary>
            public const string SIP_Client_Type = "SIP_Client_Type";
            public const string SIP_Client_Type_CAIRS = "SIP_Client_Type_CAIRS";
            public const string SIP_EP_Name = "SIP_EP_Name";
            public const string SIP_EP_Name_CAIRS = "SIP_EP_Name_CAIRS";
            public const string SIP_VMG_Name = "SIP_VMG_Name";
            public const string SIP_VMG_Name_CAIRS = "SIP_VMG_Name_CAIRS";
            public const string SIP_DN = "SIP_DN";
            public const string SIP_DN_CAIRS = "SIP_DN_CAIRS";
            public const string SIP_Time_Zone = "SIP_Time_Zone";
            public const string SIP_Time_Zone_CAIRS = "SIP_Time_Zone_CAIRS";
            public const string SIP_Location = "SIP_Location";
            public const string SIP_Location_CAIRS = "SIP_Location_CAIRS";
            public const string SIP_Package = "SIP_Package";
            public const string SIP_Package_CAIRS = "SIP_Package_CAIRS";
            public const string SIP_URI = "SIP_URI";
            public const string SIP_URI_CAIRS = "SIP_URI_CAIRS";
            public const string SIP_Sub_Domain = "SIP_Sub_Domain";
            public const string SIP_Sub_Domain_CAIRS = "SIP_Sub_Domain_CAIRS";
            public const string SIP_Group_DN = "SIP_Group_DN";
            public const string SIP_Group_DN_CAIRS = "SIP_Group_DN_CAIRS";
            public const string SIP_Group_Type = "SIP_Group_Type";
            public const string SIP_Group_Type_CAIRS = "SIP_Group_Type_CAIRS";
            public const string CICM_User = "CICM_User";
            public const string CICM_User_CAIRS = "CICM_User_CAIRS";
            public const string Enterprise = "Enterprise";
            public const string Enterprise_CAIRS = "Enterprise_CAIRS";
            /// <summary>
            /// LineClassCodeGUID and DataLineClassCodeGUID are separate pairs. LCC near the end is
            /// another distinct pair with its own text.
            /// </summary>
            public const string LineClassCodeGUID = "LineClassCodeGUID";
            public const string LineClassCodeGUID_CAIRS = "LineClassCodeGUID_CAIRS";
            public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
            public const string DataLineClassCodeGUID_CAIRS = "DataLineClassCodeGUID_CAIRS";
            public const string Switch_Hunt_Group = "Switch_Hunt_Group";
            public const string Switch_Hunt_Group_CAIRS = "Switch_Hunt_Group_CAIRS";
            /// <summary>
            /// LHK through IAPG are eight short all-capital pairs at indexes 233 to 248. Each value
            /// is the same capitals exactly as written, and each twin follows the usual rule, for
            /// example "LHK_CAIRS".
            /// </summary>
            public const string LHK = "LHK";
            public const string LHK_CAIRS = "LHK_CAIRS";
            public const string FDN = "FDN";
            public const string FDN_CAIRS = "FDN_CAIRS";
            public const string DES = "DES";
            public const string DES_CAIRS = "DES_CAIRS";
            public const string LNRS = "LNRS";
            public const string LNRS_CAIRS = "LNRS_CAIRS";
            public const string LPK = "LPK";
            public const string LPK_CAIRS = "LPK_CAIRS";
            public const string RCO = "RCO";
            public const string RCO_CAIRS = "RCO_CAIRS";
            public const string AST = "AST";
            public const string AST_CAIRS = "AST_CAIRS";
            public const string IAPG = "IAPG";
            public const string IAPG_CAIRS = "IAPG_CAIRS";
            public const string VoiceMail = "VoiceMail";
            public const string VoiceMail_CAIRS = "VoiceMail_CAIRS";
            /// <summary>
            /// Group-member and group identifier columns come as neighbouring pairs: call pick-up
            /// here and intercom just below, with each member pair declared before its group pair.
            /// </summary>
            public const string CallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
            public const string CallPickUpGroupMemberGUID_CAIRS = "CallPickUpGroupMemberGUID_CAIRS";
            public const string CallPickUpGroupGUID = "CallPickUpGroupGUID";
            public const string CallPickUpGroupGUID_CAIRS = "CallPickUpGroupGUID_CAIRS";
            public const string CPU_Options = "CPU_Options";
            public const string CPU_Options_CAIRS = "CPU_Options_CAIRS";
            public const string IntercomGroupMemberGUID = "IntercomGroupMemberGUID";
            public const string IntercomGroupMemberGUID_CAIRS = "IntercomGroupMemberGUID_CAIRS";
            public const string IntercomGroupGUID = "IntercomGroupGUID";
            public const string IntercomGroupGUID_CAIRS = "IntercomGroupGUID_CAIRS";
            public const string Intercom_Address = "Intercom_Address";
            public const string Intercom_Address_CAIRS = "Intercom_Address_CAIRS";
            public const string AcdGroupGUID = "AcdGroupGUID";
            public const string AcdGroupGUID_CAIRS = "AcdGroupGUID_CAIRS";
            /// <summary>
            /// Options is also contained in CPU_Options, just as Channel is in Button_Channel.
            /// Prefix or substring matching would confuse these names, while whole-string equality
            /// does not.
            /// </summary>
            public const string Options = "Options";
            public const string Options_CAIRS = "Options_CAIRS";
            public const string LCC = "LCC";
            public const string LCC_CAIRS = "LCC_CAIRS";
            /// <summary>
            /// Expansion_Module is a prefix of Expansion_Module_Count. The two pairs sit at indexes
            /// 269 to 272 and need exact comparison to stay apart.
            /// </summary>
            public const string Expansion_Module = "Expansion_Module";
            public const string Expansion_Module_CAIRS = "Expansion_Module_CAIRS";
            public const string Expansion_Module_Count = "Expansion_Module_Count";
            public const string Expansion_Module_Count_CAIRS = "Expansion_Module_Count_CAIRS";
            /// <summary>
            /// BuildingGUID, Floor, Room and Jack are four consecutive pairs at Fields indexes 273
            /// to 280.
            /// </summary>
            public const string BuildingGUID = "BuildingGUID";
            public const string BuildingGUID_CAIRS = "BuildingGUID_CAIRS";
            public const string Floor = "Floor";
            public const string Floor_CAIRS = "Floor_CAIRS";
            public const string Room = "Room";
            public const string Room_CAIRS = "Room_CAIRS";
            public const string Jack = "Jack";
            public const string Jack_CAIRS = "Jack_CAIRS";
            /// <summary>
            /// Connectivity_Misc_1 to Connectivity_Misc_3 form the last numbered group, at indexes
            /// 281 to 286.
            /// </summary>
            public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
            public const string Connectivity_Misc_1_CAIRS = "Connectivity_Misc_1_CAIRS";
            public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
            public const string Connectivity_Misc_2_CAIRS = "Connectivity_Misc_2_CAIRS";
            public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
            public const string Connectivity_Misc_3_CAIRS = "Connectivity_Misc_3_CAIRS";
            public const string BFTN = "BFTN";
            public const string BFTN_CAIRS = "BFTN_CAIRS";
            public const string Channel = "Channel";
            public const string Channel_CAIRS = "Channel_CAIRS";
            /// <summary>
            /// This is the final pair. PrimaryExtension_CAIRS is the last Fields entry, at index
            /// 292, which gives the array a length of 293: the 5 unpaired names plus 144 pairs of
            /// two.
            /// </summary>
            public const string PrimaryExtension = "PrimaryExtension";
            public const string PrimaryExtension_CAIRS = "PrimaryExtension_CAIRS";
        }

        /// <summary>
        /// readonly stops the field from being pointed at another array but does not freeze its
        /// elements. Every caller shares this one instance, so a write to any element is seen by
        /// all readers. The entries repeat the Field constants one by one in declaration order, so
        /// a new constant is absent here until it is added by hand in the matching position.
        /// </summary>
        public static readonly string[] Fields = new string[]{
            Field.GUID,
            Field.SyncProjectGUID,
            Field.Processing_State,
            Field.Record_State,
            Field.Status,
            Field.SetMainGUID,
            Field.SetMainGUID_CAIRS,
            Field.SiteGUID,
            Field.SiteGUID_CAIRS,
            Field.Set_Device_Identifier,
            Field.Set_Device_Identifier_CAIRS,
            Field.SwitchGUID,
            Field.SwitchGUID_CAIRS,
            Field.OrganizationGUID,
            Field.OrganizationGUID_CAIRS,
            Field.SubscriberGUID,
            Field.SubscriberGUID_CAIRS,
            Field.TCOGuid,
            Field.TCOGuid_CAIRS,
            Field.SetTemplateGUID,
            Field.SetTemplateGUID_CAIRS,
            Field.SetTypeGUID,
            Field.SetTypeGUID_CAIRS,
            Field.PortGUID,
            Field.PortGUID_CAIRS,
            Field.PortDescription,
            Field.PortDescription_CAIRS,
            Field.FeatureKeyMapGUID,
            Field.FeatureKeyMapGUID_CAIRS,
            Field.Trouble_Restoration_Priority,
            Field.Trouble_Restoration_Priority_CAIRS,
            Field.IP_Address,
            Field.IP_Address_CAIRS,
            Field.MAC_Address,
            Field.MAC_Address_CAIRS,
            Field.Set_Misc_1,
            Field.Set_Misc_1_CAIRS,
            Field.Set_Misc_2,
            Field.Set_Misc_2_CAIRS,
            Field.Set_Misc_3,
            Field.Set_Misc_3_CAIRS,
            Field.Set_Misc_4,
            Field.Set_Misc_4_CAIRS,
            Field.Set_Misc_5,
            Field.Set_Misc_5_CAIRS,
            Field.Set_Misc_6,
            Field.Set_Misc_6_CAIRS,
            Field.Set_Misc_7,
            Field.Set_Misc_7_CAIRS,
            Field.Set_Misc_8,
            Field.Set_Misc_8_CAIRS,
            Field.Set_Misc_9,
            Field.Set_Misc_9_CAIRS,
            Field.Set_Misc_10,
            Field.Set_Misc_10_CAIRS,
            Field.Set_Misc_11,
            Field.Set_Misc_11_CAIRS,
            Field.Set_Misc_12,
            Field.Set_Misc_12_CAIRS,
            Field.Set_Misc_13,
            Field.Set_Misc_13_CAIRS,
            Field.Set_Misc_14,
            Field.Set_Misc_14_CAIRS,
            Field.Set_Misc_15,
            Field.Set_Misc_15_CAIRS,
            Field.Set_Misc_16,
            Field.Set_Misc_16_CAIRS,
            Field.Set_Misc_17,
            Field.Set_Misc_17_CAIRS,
            Field.Set_Misc_18,
            Field.Set_Misc_18_CAIRS,
            Field.Set_Misc_19,
            Field.Set_Misc_19_CAIRS,
            Field.Set_Misc_20,
            Field.Set_Misc_20_CAIRS,
            Field.Set_Name_In_Switch,
            Field.Set_Name_In_Switch_CAIRS,
            Field.Hybrid_Digital,
            Field.Hybrid_Digital_CAIRS,
            Field.Primary_Number_Button,
            Field.Primary_Number_Button_CAIRS,
            Field.Coverage_Path_1,
            Field.Coverage_Path_1_CAIRS,
            Field.Coverage_Path_2,
            Field.Coverage_Path_2_CAIRS,
            Field.EmergencyResponseLocationGUID,
            Field.EmergencyResponseLocationGUID_CAIRS,
            Field.SetButtonGUID,
            Field.SetButtonGUID_CAIRS,
            Field.SetGUID,
            Field.SetGUID_CAIRS,
            Field.Button_Number,
            Field.Button_Number_CAIRS,
            Field.Button_Type,
            Field.Button_Type_CAIRS,
            Field.Button_Channel,
            Field.Button_Channel_CAIRS,
            Field.DirectoryLineGUID,
            Field.DirectoryLineGUID_CAIRS,
            Field.NumberPlanListingGUID,
            Field.NumberPlanListingGUID_CAIRS,
            Field.PrimaryDirectoryLineListingGUID,
            Field.PrimaryDirectoryLineListingGUID_CAIRS,
            Field.DirLinePropsGUID,
            Field.DirLinePropsGUID_CAIRS,
            Field.Trouble_Priority,
            Field.Trouble_Priority_CAIRS,
            Field.Yearly_Audit_Date,
            Field.Yearly_Audit_Date_CAIRS,
            Field.Install_Date,
            Field.Install_Date_CAIRS,
            Field.Personnel,
            Field.Personnel_CAIRS,
            Field.Job_Description,
            Field.Job_Description_CAIRS,
            Field.Office_Symbol,
            Field.Office_Symbol_CAIRS,
            Field.Contact_Phone_Number,
            Field.Contact_Phone_Number_CAIRS,
            Field.Key_Word,
            Field.Key_Word_CAIRS,
            Field.Public_Display_Name,
            Field.Public_Display_Name_CAIRS,
            Field.Private_Display_Name,
            Field.Private_Display_Name_CAIRS,
            Field.Long_Display_Name,
            Field.Long_Display_Name_CAIRS,
            Field.Publishing,
            Field.Publishing_CAIRS,
            Field.Alt_Number,
            Field.Alt_Number_CAIRS,
            Field.Directory_Misc_1,
            Field.Directory_Misc_1_CAIRS,
            Field.Directory_Misc_2,
            Field.Directory_Misc_2_CAIRS,
            Field.Directory_Misc_3,
            Field.Directory_Misc_3_CAIRS,
            Field.Directory_Misc_4,
            Field.Directory_Misc_4_CAIRS,
            Field.Directory_Misc_5,
            Field.Directory_Misc_5_CAIRS,
            Field.Directory_Misc_6,
            Field.Directory_Misc_6_CAIRS,
            Field.Directory_Misc_7,
            Field.Directory_Misc_7_CAIRS,
            Field.Directory_Misc_8,
            Field.Directory_Misc_8_CAIRS,
            Field.Directory_Misc_9,
            Field.Directory_Misc_9_CAIRS,
            Field.Directory_Misc_10,
            Field.Directory_Misc_10_CAIRS,
            Field.Call_Appearance_Number,
            Field.Call_Appearance_Number_CAIRS,
            Field.Active_Or_Suspended,
            Field.Active_Or_Suspended_CAIRS,
            Field.DirectoryLinePropertiesGUID,
            Field.DirectoryLinePropertiesGUID_CAIRS,
            Field.ClassOfServiceGUID,
            Field.ClassOfServiceGUID_CAIRS,
            Field.ClassOfServiceDataGUID,
            Field.ClassOfServiceDataGUID_CAIRS,
            Field.ClassOfServiceVoiceGUID,
            Field.ClassOfServiceVoiceGUID_CAIRS,
            Field.ClassOfRestrictionGUID,
            Field.ClassOfRestrictionGUID_CAIRS,
            Field.ClassOfRestrictionDataGUID,
            Field.ClassOfRestrictionDataGUID_CAIRS,
            Field.ClassOfRestrictionVoiceGUID,
            Field.ClassOfRestrictionVoiceGUID_CAIRS,
            Field.SwitchSpeedDialGroup1GUID,
            Field.SwitchSpeedDialGroup1GUID_CAIRS,
            Field.SwitchSpeedDialGroup2GUID,
            Field.SwitchSpeedDialGroup2GUID_CAIRS,
            Field.Customer_Group,
            Field.Customer_Group_CAIRS,
            Field.Customer_SubGroup,
            Field.Customer_SubGroup_CAIRS,
            Field.CXGRP,
            Field.CXGRP_CAIRS,
            Field.RAX,
            Field.RAX_CAIRS,
            Field.Ring_Type,
            Field.Ring_Type_CAIRS,
            Field.Password,
            Field.Password_CAIRS,
            Field.Profile,
            Field.Profile_CAIRS,
            Field.FeaturePackageGUID,
            Field.FeaturePackageGUID_CAIRS,
            Field.ILNATT,
            Field.ILNATT_CAIRS,
            Field.Zone,
            Field.Zone_CAIRS,
            Field.Key_Dial_Tone_Feature,
            Field.Key_Dial_Tone_Feature_CAIRS,
            Field.COSNameGUID,
            Field.COSNameGUID_CAIRS,
            Field.CORNameGUID,
            Field.CORNameGUID_CAIRS,
            Field.Hunt,
            Field.Hunt_CAIRS,
            Field.SIP_Client_Type,
            Field.SIP_Client_Type_CAIRS,
            Field.SIP_EP_Name,
            Field.SIP_EP_Name_CAIRS,
            Field.SIP_VMG_Name,
            Field.SIP_VMG_Name_CAIRS,
            Field.SIP_DN,
            Field.SIP_DN_CAIRS,
            Field.SIP_Time_Zone,
            Field.SIP_Time_Zone_CAIRS,
            Field.SIP_Location,
            Field.SIP_Location_CAIRS,
            Field.SIP_Package,
            Field.SIP_Package_CAIRS,
            Field.SIP_URI,
            Field.SIP_URI_CAIRS,
            Field.SIP_Sub_Domain,
            Field.SIP_Sub_Domain_CAIRS,
            Field.SIP_Group_DN,
            Field.SIP_Group_DN_CAIRS,
            Field.SIP_Group_Type,
            Field.SIP_Group_Type_CAIRS,
            Field.CICM_User,
            Field.CICM_User_CAIRS,
            Field.Enterprise,
            Field.Enterprise_CAIRS,
            Field.LineClassCodeGUID,
            Field.LineClassCodeGUID_CAIRS,
            Field.DataLineClassCodeGUID,
            Field.DataLineClassCodeGUID_CAIRS,
            Field.Switch_Hunt_Group,
            Field.Switch_Hunt_Group_CAIRS,
            Field.LHK,
            Field.LHK_CAIRS,
            Field.FDN,
            Field.FDN_CAIRS,
            Field.DES,
            Field.DES_CAIRS,
            Field.LNRS,
            Field.LNRS_CAIRS,
            Field.LPK,
            Field.LPK_CAIRS,
            Field.RCO,
            Field.RCO_CAIRS,
            Field.AST,
            Field.AST_CAIRS,
            Field.IAPG,
            Field.IAPG_CAIRS,
            Field.VoiceMail,
            Field.VoiceMail_CAIRS,
            Field.CallPickUpGroupMemberGUID,
            Field.CallPickUpGroupMemberGUID_CAIRS,
            Field.CallPickUpGroupGUID,
            Field.CallPickUpGroupGUID_CAIRS,
            Field.CPU_Options,
            Field.CPU_Options_CAIRS,
            Field.IntercomGroupMemberGUID,
            Field.IntercomGroupMemberGUID_CAIRS,
            Field.IntercomGroupGUID,
            Field.IntercomGroupGUID_CAIRS,
            Field.Intercom_Address,
            Field.Intercom_Address_CAIRS,
            Field.AcdGroupGUID,
            Field.AcdGroupGUID_CAIRS,
            Field.Options,
            Field.Options_CAIRS,
            Field.LCC,
            Field.LCC_CAIRS,
            Field.Expansion_Module,
            Field.Expansion_Module_CAIRS,
            Field.Expansion_Module_Count,
            Field.Expansion_Module_Count_CAIRS,
            Field.BuildingGUID,
            Field.BuildingGUID_CAIRS,
            Field.Floor,
            Field.Floor_CAIRS,
            Field.Room,
            Field.Room_CAIRS,
            Field.Jack,
            Field.Jack_CAIRS,
            Field.Connectivity_Misc_1,
            Field.Connectivity_Misc_1_CAIRS,
            Field.Connectivity_Misc_2,
            Field.Connectivity_Misc_2_CAIRS,
            Field.Connectivity_Misc_3,
            Field.Connectivity_Misc_3_CAIRS,
            Field.BFTN,
            Field.BFTN_CAIRS,
            Field.Channel,
            Field.Channel_CAIRS,
            Field.PrimaryExtension,
            Field.PrimaryExtension_CAIRS
        };
    }
}
