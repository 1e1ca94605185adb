/*
 * Names one database table and all of its columns as string constants, so other code can refer to
 * the ConfSetSyncOtherLines table without typing the names itself. The columns come in two shapes:
 * five single columns at the start, then 144 pairs in which a name is followed by the same name
 * with _CAIRS appended. Fields lists all 293 names in one ordered array for code that walks every
 * column. The nested Field class gives one constant per name for code that needs a single column.
 * Both hold the same strings in the same order, and nothing here keeps them in step except the
 * text itself.
 */
using System.Web;

using Unique;
using Unique.Meta;
using Unique.Lib.Model;
using Unique.Lib.Model.Constant;

namespace Unique.Lib.Model.Constant {
    /// <summary>
    /// The class is static and holds only constants and one array, so it has no instances and no
    /// state that changes after start-up; every member is read through the type name. TableName,
    /// Fields and Field together describe one table. A column added to the table therefore needs an
    /// entry in both Fields and Field, at the same position in each, so that the two views keep
    /// matching.
    /// </summary>
    public static class ConfSetSyncOtherLine {
        /// <summary>
        /// Because this is a const, the string is copied into every assembly that reads it, at the
        /// time that assembly is compiled. If the table is renamed, callers built in other
        /// assemblies keep the old name until they are rebuilt, so a rename needs a full rebuild
        /// rather than a swap of this one library.
        /// </summary>
        public const string TableName = "ConfSetSyncOtherLines";

        /// <summary>
        /// The type's static initializer builds this array once, the first time the class is
        /// touched, and the same array instance is handed to every reader. Readonly stops the field
        /// from being pointed at another array. The order is fixed: the five unpaired names come
        /// first, then every pair with its plain name directly before its _CAIRS twin. Any code
        /// that reads columns by position depends on this order, so new columns should go in as
        /// whole pairs and in the same place as in Field.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID",
"SyncProjectGUID",
"Processing_State",
"Record_State",
"Status",
"SetMainGUID",
"SetMainGUID_CAIRS",
"SiteGUID",
"SiteGUID_CAIRS",
"Set_Device_Identifier",
"Set_Device_Identifier_CAIRS",
"SwitchGUID",
"SwitchGUID_CAIRS",
"OrganizationGUID",
"OrganizationGUID_CAIRS",
"SubscriberGUID",
"SubscriberGUID_CAIRS",
"TCOGuid",
"TCOGuid_CAIRS",
"SetTemplateGUID",
"SetTemplateGUID_CAIRS",
"SetTypeGUID",
"SetTypeGUID_CAIRS",
"PortGUID",
"PortGUID_CAIRS",
"PortDescription",
"PortDescription_CAIRS",
"FeatureKeyMapGUID",
"FeatureKeyMapGUID_CAIRS",
"Trouble_Restoration_Priority",
"Trouble_Restoration_Priority_CAIRS",
"IP_Address",
"IP_Address_CAIRS",
"MAC_Address",
"MAC_Address_CAIRS",
"Set_Misc_1",
"Set_Misc_1_CAIRS",
"Set_Misc_2",
"Set_Misc_2_CAIRS",
"Set_Misc_3",
"Set_Misc_3_CAIRS",
"Set_Misc_4",
"Set_Misc_4_CAIRS",
"Set_Misc_5",
"Set_Misc_5_CAIRS",
"Set_Misc_6",
"Set_Misc_6_CAIRS",
"Set_Misc_7",
"Set_Misc_7_CAIRS",
"Set_Misc_8",
"Set_Misc_8_CAIRS",
"Set_Misc_9",
"Set_Misc_9_CAIRS",
"Set_Misc_10",
"Set_Misc_10_CAIRS",
"Set_Misc_11",
"Set_Misc_11_CAIRS",
"Set_Misc_12",
"Set_Misc_12_CAIRS",
"Set_Misc_13",
"Set_Misc_13_CAIRS",
"Set_Misc_14",
"Set_Misc_14_CAIRS",
"Set_Misc_15",
"Set_Misc_15_CAIRS",
"Set_Misc_16",
"Set_Misc_16_CAIRS",
"Set_Misc_17",
"Set_Misc_17_CAIRS",
"Set_Misc_18",
"Set_Misc_18_CAIRS",
"Set_Misc_19",
"Set_Misc_19_CAIRS",
"Set_Misc_20",
"Set_Misc_20_CAIRS",
"Set_Name_In_Switch",
"Set_Name_In_Switch_CAIRS",
"Hybrid_Digital",
"Hybrid_Digital_CAIRS",
"Primary_Number_Button",
"Primary_Number_Button_CAIRS",
"Coverage_Path_1",
"Coverage_Path_1_CAIRS",
"Coverage_Path_2",
"Coverage_Path_2_CAIRS",
"EmergencyResponseLocationGUID",
"EmergencyResponseLocationGUID_CAIRS",
"SetButtonGUID",
"SetButtonGUID_CAIRS",
"SetGUID",
"SetGUID_CAIRS",
"Button_Number",
"Button_Number_CAIRS",
"Button_Type",
"Button_Type_CAIRS",
"Button_Channel",
"Button_Channel_CAIRS",
"DirectoryLineGUID",
"DirectoryLineGUID_CAIRS",
"NumberPlanListingGUID",
"NumberPlanListingGUID_CAIRS",
"PrimaryDirectoryLineListingGUID",
"PrimaryDirectoryLineListingGUID_CAIRS",
"DirLinePropsGUID",
"DirLinePropsGUID_CAIRS",
"Trouble_Priority",
"Trouble_Priority_CAIRS",
"Yearly_Audit_Date",
"Yearly_Audit_Date_CAIRS",
"Install_Date",
"Install_Date_CAIRS",
"Personnel",
"Personnel_CAIRS",
"Job_Description",
"Job_Description_CAIRS",
"Office_Symbol",
"Office_Symbol_CAIRS",
"Contact_Phone_Number",
"Contact_Phone_Number_CAIRS",
"Key_Word",
"Key_Word_CAIRS",
"Public_Display_Name",
"Public_Display_Name_CAIRS",
"Private_Display_Name",
"Private_Display_Name_CAIRS",
"Long_Display_Name",
"Long_Display_Name_CAIRS",
"Publishing",
"Publishing_CAIRS",
"Alt_Number",
"Alt_Number_CAIRS",
"Directory_Misc_1",
"Directory_Misc_1_CAIRS",
"Directory_Misc_2",
"Directory_Misc_2_CAIRS",
"Directory_Misc_3",
"Directory_Misc_3_CAIRS",
"Directory_Misc_4",
"Directory_Misc_4_CAIRS",
"Directory_Misc_5",
"Directory_Misc_5_CAIRS",
"Directory_Misc_6",
"Directory_Misc_6_CAIRS",
"Directory_Misc_7",
"Directory_Misc_7_CAIRS",
"Directory_Misc_8",
"Directory_Misc_8_CAIRS",
"Directory_Misc_9",
"Directory_Misc_9_CAIRS",
"Directory_Misc_10",
"Directory_Misc_10_CAIRS",
"Call_Appearance_Number",
"Call_Appearance_Number_CAIRS",
"Active_Or_Suspended",
"Active_Or_Suspended_CAIRS",
"DirectoryLinePropertiesGUID",
"DirectoryLinePropertiesGUID_CAIRS",
"ClassOfServiceGUID",
"ClassOfServiceGUID_CAIRS",
"ClassOfServiceDataGUID",
"ClassOfServiceDataGUID_CAIRS",
"ClassOfServiceVoiceGUID",
"ClassOfServiceVoiceGUID_CAIRS",
"ClassOfRestrictionGUID",
"ClassOfRestrictionGUID_CAIRS",
"ClassOfRestrictionDataGUID",
"ClassOfRestrictionDataGUID_CAIRS",
"ClassOfRestrictionVoiceGUID",
"ClassOfRestrictionVoiceGUID_CAIRS",
"SwitchSpeedDialGroup1GUID",
"SwitchSpeedDialGroup1GUID_CAIRS",
"SwitchSpeedDialGroup2GUID",
"SwitchSpeedDialGroup2GUID_CAIRS",
"Customer_Group",
"Customer_Group_CAIRS",
"Customer_SubGroup",
"Customer_SubGroup_CAIRS",
"CXGRP",
"CXGRP_CAIRS",
"RAX",
"RAX_CAIRS",
"Ring_Type",
"Ring_Type_CAIRS",
"Password",
"Password_CAIRS",
"Profile",
"Profile_CAIRS",
"FeaturePackageGUID",
"FeaturePackageGUID_CAIRS",
"ILNATT",
"ILNATT_CAIRS",
"Zone",
"Zone_CAIRS",
"Key_Dial_Tone_Feature",
"Key_Dial_Tone_Feature_CAIRS",
"COSNameGUID",
"COSNameGUID_CAIRS",
"CORNameGUID",
"CORNameGUID_CAIRS",
"Hunt",
"Hunt_CAIRS",
"SIP_Client_Type",
"SIP_Client_Type_CAIRS",
"SIP_EP_Name",
"SIP_EP_Name_CAIRS",
"SIP_VMG_Name",
"SIP_VMG_Name_CAIRS",
"SIP_DN",
"SIP_DN_CAIRS",
"SIP_Time_Zone",
"SIP_Time_Zone_CAIRS",
"SIP_Location",
"SIP_Location_CAIRS",
"SIP_Package",
"SIP_Package_CAIRS",
"SIP_URI",
"SIP_URI_CAIRS",
"SIP_Sub_Domain",
"SIP_Sub_Domain_CAIRS",
"SIP_Group_DN",
"SIP_Group_DN_CAIRS",
"SIP_Group_Type",
"SIP_Group_Type_CAIRS",
"CICM_User",
"CICM_User_CAIRS",
"Enterprise",
"Enterprise_CAIRS",
"LineClassCodeGUID",
"LineClassCodeGUID_CAIRS",
"DataLineClassCodeGUID",
"DataLineClassCodeGUID_CAIRS",
"Switch_Hunt_Group",
"Switch_Hunt_Group_CAIRS",
"LHK",
"LHK_CAIRS",
"FDN",
"FDN_CAIRS",
"DES",
"DES_CAIRS",
"LNRS",
"LNRS_CAIRS",
"LPK",
"LPK_CAIRS",
"RCO",
"RCO_CAIRS",
"AST",
"AST_CAIRS",
"IAPG",
"IAPG_CAIRS",
"VoiceMail",
"VoiceMail_CAIRS",
"CallPickUpGroupMemberGUID",
"CallPickUpGroupMemberGUID_CAIRS",
"CallPickUpGroupGUID",
"CallPickUpGroupGUID_CAIRS",
"CPU_Options",
"CPU_Options_CAIRS",
"IntercomGroupMemberGUID",
"IntercomGroupMemberGUID_CAIRS",
"IntercomGroupGUID",
"IntercomGroupGUID_CAIRS",
"Intercom_Address",
"Intercom_Address_CAIRS",
"AcdGroupGUID",
"AcdGroupGUID_CAIRS",
"Options",
"Options_CAIRS",
"LCC",
"LCC_CAIRS",
"Expansion_Module",
"Expansion_Module_CAIRS",
"Expansion_Module_Count",
"Expansion_Module_Count_CAIRS",
"BuildingGUID",
"BuildingGUID_CAIRS",
"Floor",
"Floor_CAIRS",
"Room",
"Room_CAIRS",
"Jack",
"Jack_CAIRS",
"Connectivity_Misc_1",
"Connectivity_Misc_1_CAIRS",
"Connectivity_Misc_2",
"Connectivity_Misc_2_CAIRS",
"Connectivity_Misc_3",
"Connectivity_Misc_3_CAIRS",
"BFTN",
"BFTN_CAIRS",
"Channel",
"Channel_CAIRS",
"PrimaryExtension",
"PrimaryExtension_CAIRS"
         };

        /// <summary>
        /// Gives each column name a compile-time constant, so a misspelt column becomes a build
        /// error instead of a failed lookup at run time. Every constant's value is exactly its own
        /// identifier, including the _CAIRS suffix, so a column name can be changed here only by
        /// changing both sides. Renaming only the identifier would leave callers compiling while
        /// the string still names the old column. Like TableName, these values are inlined into
        /// calling assemblies.
        /// </summary>
        public static class Field {
            /// <summary>
            /// GUID and the four constants after it are the only names without a _CAIRS partner,
            /// and they fill Fields[0] to Fields[4]. A loop that pairs each column with its name
            /// plus _CAIRS must start at index 5 or skip these five, or it will look for names that
            /// the class does not list.
            /// </summary>
            public const string GUID = "GUID";
            public const string SyncProjectGUID = "SyncProjectGUID";
            /// <summary>
            /// Processing_State, Record_State and Status are three distinct columns at Fields[2],
            /// [3] and [4]. None of them has a _CAIRS form, so code that compares each column with
            /// its twin has nothing to compare these three against.
            /// </summary>
            public const string Processing_State = "Processing_State";
            public const string Record_State = "Record_State";
            public const string Status = "Status";
            /// <summary>
            /// This is the first paired column: from here to the end, each plain name is
            /// immediately followed by the same name plus _CAIRS, both here and in Fields. The
            /// pairing is purely by name, and no table links one to the other. The partner of a
            /// paired name X is X followed by _CAIRS, and removing the last six characters of a
            /// _CAIRS name gives X back; for example, SetMainGUID_CAIRS minus six characters is
            /// SetMainGUID.
            /// </summary>
            public const string SetMainGUID = "SetMainGUID";
            /// <summary>
            /// This sits at Fields[6]. A _CAIRS name always follows its plain name directly, so its
            /// index is the plain name's index plus one.
            /// </summary>
            public const string SetMainGUID_CAIRS = "SetMainGUID_CAIRS";
            /// <summary>
            /// Counting pairs from 0, SiteGUID is pair number 1, so its place in Fields is 5 + 2 ×
            /// 1 = 7. The same formula, 5 + 2k, gives the plain name of any pair k, and 6 + 2k
            /// gives its twin.
            /// </summary>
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
            /// The value is spelled TCOGuid, with a lower-case uid, while every other name here
            /// that ends in that suffix uses upper-case GUID. Case-sensitive comparisons must use
            /// this exact spelling, and its twin is TCOGuid_CAIRS, not TCOGUID_CAIRS.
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
            public const string Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
            public const string Trouble_Restoration_Priority_CAIRS = "Trouble_Restoration_Priority_CAIRS";
            public const string IP_Address = "IP_Address";
            public const string IP_Address_CAIRS = "IP_Address_CAIRS";
            public const string MAC_Address = "MAC_Address";
            public const string MAC_Address_CAIRS = "MAC_Address_CAIRS";
            /// <summary>
            /// This opens a run of twenty numbered pairs, Set_Misc_1 to Set_Misc_20, with no gaps,
            /// taking Fields[35] to Fields[74]. Code that builds these names in a loop must count
            /// from 1 to 20 inclusive. A prefix check such as StartsWith on Set_Misc_1 also matches
            /// Set_Misc_10 to Set_Misc_19 and their twins, which is 22 names rather than 2, so
            /// lookups need exact matches.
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
            /// This is the last of the Set_Misc run: the pair sits at Fields[73] and Fields[74],
            /// and Set_Name_In_Switch follows at 75.
            /// </summary>
            public const string Set_Misc_20 = "Set_Misc_20";
            public const string Set_Misc_20_CAIRS = "Set_Misc_20_CAIRS";
            public const string Set_Name_In_Switch = "Set_Name_In_Switch";
            public const string Set_Name_In_Switch_CAIRS = "Set_Name_In_Switch_CAIRS";
            public const string Hybrid_Digital = "Hybrid_Digital";
            public const string Hybrid_Digital_CAIRS = "Hybrid_Digital_CAIRS";
            public const string Primary_Number_Button = "Primary_Number_Button";
            public const string Primary_Number_Button_CAIRS = "Primary_Number_Button_CAIRS";
            public const string Coverage_Path_1 = "Coverage_Path_1";
            public const string Coverage_Path_1_CAIRS = "Coverage_Path_1_CAIRS";
            public const string Coverage_Path_2 = "Coverage_Path_2";
            public const string Coverage_Path_2_CAIRS = "Coverage_Path_2_CAIRS";
            public const string EmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
            public const string EmergencyResponseLocationGUID_CAIRS = "EmergencyResponseLocationGUID_CAIRS";
            public const string SetButtonGUID = "SetButtonGUID";
            public const string SetButtonGUID_CAIRS = "SetButtonGUID_CAIRS";
            public const string SetGUID = "SetGUID";
            public const string SetGUID_CAIRS = "SetGUID_CAIRS";
            public const string Button_Number = "Button_Number";
            public const string Button_Number_CAIRS = "Button_Number_CAIRS";
            public const string Button_Type = "Button_Type";
            public const string Button_Type_CAIRS = "Button_Type_CAIRS";
            public const string Button_Channel = "Button_Channel";
            public const string Button_Channel_CAIRS = "Button_Channel_CAIRS";
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            public const string DirectoryLineGUID_CAIRS = "DirectoryLineGUID_CAIRS";
            public const string NumberPlanListingGUID = "NumberPlanListingGUID";
            public const string NumberPlanListingGUID_CAIRS = "NumberPlanListingGUID_CAIRS";
            public const string PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
            public const string PrimaryDirectoryLineListingGUID_CAIRS = "PrimaryDirectoryLineListingGUID_CAIRS";
            /// <summary>
            /// DirLinePropsGUID, at Fields[103], and DirectoryLinePropertiesGUID, further down at
            /// Fields[155], are two separate columns, each with its own _CAIRS twin. The code gives
            /// no link between them, so reading or writing one leaves the other untouched.
            /// </summary>
            public const string DirLinePropsGUID = "DirLinePropsGUID";
            public const string DirLinePropsGUID_CAIRS = "DirLinePropsGUID_CAIRS";
            public const string Trouble_Priority = "Trouble_Priority";
            public const string Trouble_Priority_CAIRS = "Trouble_Priority_CAIRS";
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
            /// Ten numbered pairs, Directory_Misc_1 to Directory_Misc_10, fill Fields[131] to
            /// Fields[150]. As with Set_Misc, a prefix match on Directory_Misc_1 also catches
            /// Directory_Misc_10 and its twin, which is four names instead of two.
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
            /// The next six columns come in two groups of three, each with a plain, a Data and a
            /// Voice form, and with twins they take Fields[157] to Fields[168]. Each is its own
            /// entry, so setting the plain form does not stand in for the Data or Voice form in any
            /// of the lists here.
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
            /// Here the number sits inside the name, before GUID, and not at the end as in the Misc
            /// runs. Code that builds these two names from a pattern must place the digit before
            /// GUID to get SwitchSpeedDialGroup1GUID and SwitchSpeedDialGroup2GUID.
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
            public const string COSNameGUID = "COSNameGUID";
            public const string COSNameGUID_CAIRS = "COSNameGUID_CAIRS";
            public const string CORNameGUID = "CORNameGUID";
            public const string CORNameGUID_CAIRS = "CORNameGUID_CAIRS";
            /// <summary>
            /// Hunt and Switch_Hunt_Group, further down, are separate entries with separate twins;
            /// neither is a shortened form of the other in these lists.
            /// </summary>
            public const string Hunt = "Hunt";
            public const string Hunt_CAIRS = "Hunt_CAIRS";
            /// <summary>
            /// Eleven pairs share the SIP_ prefix, from SIP_Client_Type to SIP_Group_Type, filling
            /// Fields[201] to Fields[222]. No other name begins with SIP_, so selecting by that
            /// prefix yields exactly these 22 names, plain and _CAIRS together.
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
            public const string LineClassCodeGUID = "LineClassCodeGUID";
            public const string LineClassCodeGUID_CAIRS = "LineClassCodeGUID_CAIRS";
            public const string DataLineClassCodeGUID = "DataLineClassCodeGUID";
            public const string DataLineClassCodeGUID_CAIRS = "DataLineClassCodeGUID_CAIRS";
            public const string Switch_Hunt_Group = "Switch_Hunt_Group";
            public const string Switch_Hunt_Group_CAIRS = "Switch_Hunt_Group_CAIRS";
            /// <summary>
            /// Short upper-case names such as this one are used exactly as written. The class
            /// stores no longer spelling for them, so the string and the identifier are the only
            /// form to match on.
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
            /// In both the call pick-up and the intercom runs, the member column comes before the
            /// group column. Code that relies on positions in Fields must keep that order, for
            /// example CallPickUpGroupMemberGUID at 251 before CallPickUpGroupGUID at 253.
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
            public const string Options = "Options";
            public const string Options_CAIRS = "Options_CAIRS";
            public const string LCC = "LCC";
            public const string LCC_CAIRS = "LCC_CAIRS";
            public const string Expansion_Module = "Expansion_Module";
            public const string Expansion_Module_CAIRS = "Expansion_Module_CAIRS";
            /// <summary>
            /// Expansion_Module and Expansion_Module_Count share a prefix, so a StartsWith check on
            /// Expansion_Module matches four names, both columns and both twins, at Fields[269] to
            /// Fields[272]. Looking up the first column alone needs an exact match.
            /// </summary>
            public const string Expansion_Module_Count = "Expansion_Module_Count";
            public const string Expansion_Module_Count_CAIRS = "Expansion_Module_Count_CAIRS";
            public const string BuildingGUID = "BuildingGUID";
            public const string BuildingGUID_CAIRS = "BuildingGUID_CAIRS";
            public const string Floor = "Floor";
            public const string Floor_CAIRS = "Floor_CAIRS";
            public const string Room = "Room";
            public const string Room_CAIRS = "Room_CAIRS";
            public const string Jack = "Jack";
            public const string Jack_CAIRS = "Jack_CAIRS";
            /// <summary>
            /// Three numbered pairs, Connectivity_Misc_1 to Connectivity_Misc_3, take Fields[281]
            /// to Fields[286]. No tenth entry exists, so the prefix overlap seen in the other Misc
            /// runs does not arise here.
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
            /// This is the last pair: PrimaryExtension is at Fields[291] and PrimaryExtension_CAIRS
            /// at Fields[292], the final entry, so Fields.Length is 293. Columns appended after it
            /// keep every earlier index unchanged, while inserting in the middle shifts each later
            /// index by the number of names added, which is two for a pair.
            /// </summary>
            public const string PrimaryExtension = "PrimaryExtension";
            public const string PrimaryExtension_CAIRS = "PrimaryExtension_CAIRS";
        }
    }

}
