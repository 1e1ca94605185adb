/*
 * Holds the name of one table and the names of its 293 columns as compile-time string constants,
 * and lists those columns again as a single ordered array. The nested Field class declares each
 * column name, and each value is the same text as its identifier. Fields collects every one of
 * those constants in the order they are declared, so callers can walk all columns without naming
 * each one. The first five names stand alone; the other 288 form 144 pairs of a base name and the
 * same name with "_CAIRS" appended. The only runtime state is the array, and because it is built
 * only from constants its static initialization has no ordering requirements.
 */
using System;
using System.Web;

namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// A static class cannot be instantiated, so everything here is reached through the type name,
    /// for example ConfSetSyncOtherPrimaryKey.TableName or
    /// ConfSetSyncOtherPrimaryKey.Field.SiteGUID. It declares no methods; the class is only a
    /// namespace-like holder for names.
    /// </summary>
    public static class ConfSetSyncOtherPrimaryKey
    {
        /// <summary>
        /// Because this is a const, the compiler copies the string into every caller at build time,
        /// so changing it only reaches other assemblies after they are rebuilt. The value is a bare
        /// identifier with no schema prefix and no delimiters.
        /// </summary>
        public const System.String TableName = "ConfSetSyncOtherPrimaryKeys"; 
        /// <summary>
        /// The readonly modifier fixes only the array reference; the elements can still be written,
        /// and any write changes the list every other reader sees. The array holds 293 entries in
        /// the same order as the Field declarations. The five unpaired names sit at indexes 0 to 4.
        /// After that, pair k has its base name at 5+2k and its _CAIRS twin at 6+2k. For example,
        /// SiteGUID is pair 1, so it sits at index 7 and SiteGUID_CAIRS at 8, and
        /// PrimaryExtension_CAIRS ends the array at index 292. Inserting an entry shifts every
        /// later index, so keep this list and Field in step.
        /// </summary>
        public static readonly string[] Fields = new string[] 
        {
              Field.GUID
			, Field.SyncProjectGUID
			, Field.Processing_State
			, Field.Record_State
			, Field.Status 
			, Field.SetMainGUID
			, Field.SetMainGUID_CAIRS
			, Field.SiteGUID
			, Field.SiteGUID_CAIRS
			, Field.Set_Device_Identifier
			, Field.Set_Device_Identifier_CAIRS
			, Field.SwitchGUID
			, Field.SwitchGUID_CAIRS
			, Field.OrganizationGUID
			, Field.OrganizationGUID_CAIRS
			, Field.SubscriberGUID
			, Field.SubscriberGUID_CAIRS
			, Field.TCOGuid
			, Field.TCOGuid_CAIRS
			, Field.SetTemplateGUID
			, Field.SetTemplateGUID_CAIRS
			, Field.SetTypeGUID
			, Field.SetTypeGUID_CAIRS
			, Field.PortGUID
			, Field.PortGUID_CAIRS
			, Field.PortDescription
			, Field.PortDescription_CAIRS
			, Field.FeatureKeyMapGUID
			, Field.FeatureKeyMapGUID_CAIRS
			, Field.Trouble_Restoration_Priority
			, Field.Trouble_Restoration_Priority_CAIRS
			, Field.IP_Address
			, Field.IP_Address_CAIRS
			, Field.MAC_Address
			, Field.MAC_Address_CAIRS
			, Field.Set_Misc_1
			, Field.Set_Misc_1_CAIRS
			, Field.Set_Misc_2
			, Field.Set_Misc_2_CAIRS
			, Field.Set_Misc_3
			, Field.Set_Misc_3_CAIRS
			, Field.Set_Misc_4
			, Field.Set_Misc_4_CAIRS
			, Field.Set_Misc_5
			, Field.Set_Misc_5_CAIRS
			, Field.Set_Misc_6
			, Field.Set_Misc_6_CAIRS
			, Field.Set_Misc_7
			, Field.Set_Misc_7_CAIRS
			, Field.Set_Misc_8
			, Field.Set_Misc_8_CAIRS
			, Field.Set_Misc_9
			, Field.Set_Misc_9_CAIRS
			, Field.Set_Misc_10
			, Field.Set_Misc_10_CAIRS
			, Field.Set_Misc_11
			, Field.Set_Misc_11_CAIRS
			, Field.Set_Misc_12
			, Field.Set_Misc_12_CAIRS
			, Field.Set_Misc_13
			, Field.Set_Misc_13_CAIRS
			, Field.Set_Misc_14
			, Field.Set_Misc_14_CAIRS
			, Field.Set_Misc_15
			, Field.Set_Misc_15_CAIRS
			, Field.Set_Misc_16
			, Field.Set_Misc_16_CAIRS
			, Field.Set_Misc_17
			, Field.Set_Misc_17_CAIRS
			, Field.Set_Misc_18
			, Field.Set_Misc_18_CAIRS
			, Field.Set_Misc_19
			, Field.Set_Misc_19_CAIRS
			, Field.Set_Misc_20
			, Field.Set_Misc_20_CAIRS
			, Field.Set_Name_In_Switch
			, Field.Set_Name_In_Switch_CAIRS
			, Field.Hybrid_Digital
			, Field.Hybrid_Digital_CAIRS
			, Field.Primary_Number_Button
			, Field.Primary_Number_Button_CAIRS
			, Field.Coverage_Path_1
			, Field.Coverage_Path_1_CAIRS
			, Field.Coverage_Path_2
			, Field.Coverage_Path_2_CAIRS
			, Field.EmergencyResponseLocationGUID
			, Field.EmergencyResponseLocationGUID_CAIRS
			, Field.SetButtonGUID
			, Field.SetButtonGUID_CAIRS
			, Field.SetGUID
			, Field.SetGUID_CAIRS
			, Field.Button_Number
			, Field.Button_Number_CAIRS
			, Field.Button_Type
			, Field.Button_Type_CAIRS
			, Field.Button_Channel
			, Field.Button_Channel_CAIRS
			, Field.DirectoryLineGUID
			, Field.DirectoryLineGUID_CAIRS
			, Field.NumberPlanListingGUID
			, Field.NumberPlanListingGUID_CAIRS
			, Field.PrimaryDirectoryLineListingGUID
			, Field.PrimaryDirectoryLineListingGUID_CAIRS
			, Field.DirLinePropsGUID
			, Field.DirLinePropsGUID_CAIRS
			, Field.Trouble_Priority
			, Field.Trouble_Priority_CAIRS
			, Field.Yearly_Audit_Date
			, Field.Yearly_Audit_Date_CAIRS
			, Field.Install_Date
			, Field.Install_Date_CAIRS
			, Field.Personnel
			, Field.Personnel_CAIRS
			, Field.Job_Description
			, Field.Job_Description_CAIRS
			, Field.Office_Symbol
			, Field.Office_Symbol_CAIRS
			, Field.Contact_Phone_Number
			, Field.Contact_Phone_Number_CAIRS
			, Field.Key_Word
			, Field.Key_Word_CAIRS
			, Field.Public_Display_Name
			, Field.Public_Display_Name_CAIRS
			, Field.Private_Display_Name
			, Field.Private_Display_Name_CAIRS
			, Field.Long_Display_Name
			, Field.Long_Display_Name_CAIRS
			, Field.Publishing
			, Field.Publishing_CAIRS
			, Field.Alt_Number
			, Field.Alt_Number_CAIRS
			, Field.Directory_Misc_1
			, Field.Directory_Misc_1_CAIRS
			, Field.Directory_Misc_2
			, Field.Directory_Misc_2_CAIRS
			, Field.Directory_Misc_3
			, Field.Directory_Misc_3_CAIRS
			, Field.Directory_Misc_4
			, Field.Directory_Misc_4_CAIRS
			, Field.Directory_Misc_5
			, Field.Directory_Misc_5_CAIRS
			, Field.Directory_Misc_6
			, Field.Directory_Misc_6_CAIRS
			, Field.Directory_Misc_7
			, Field.Directory_Misc_7_CAIRS
			, Field.Directory_Misc_8
			, Field.Directory_Misc_8_CAIRS
			, Field.Directory_Misc_9
			, Field.Directory_Misc_9_CAIRS
			, Field.Directory_Misc_10
			, Field.Directory_Misc_10_CAIRS
			, Field.Call_Appearance_Number
			, Field.Call_Appearance_Number_CAIRS
			, Field.Active_Or_Suspended
			, Field.Active_Or_Suspended_CAIRS
			, Field.DirectoryLinePropertiesGUID
			, Field.DirectoryLinePropertiesGUID_CAIRS
			, Field.ClassOfServiceGUID
			, Field.ClassOfServiceGUID_CAIRS
			, Field.ClassOfServiceDataGUID
			, Field.ClassOfServiceDataGUID_CAIRS
			, Field.ClassOfServiceVoiceGUID
			, Field.ClassOfServiceVoiceGUID_CAIRS
			, Field.ClassOfRestrictionGUID
			, Field.ClassOfRestrictionGUID_CAIRS
			, Field.ClassOfRestrictionDataGUID
			, Field.ClassOfRestrictionDataGUID_CAIRS
			, Field.ClassOfRestrictionVoiceGUID
			, Field.ClassOfRestrictionVoiceGUID_CAIRS
			, Field.SwitchSpeedDialGroup1GUID
			, Field.SwitchSpeedDialGroup1GUID_CAIRS
			, Field.SwitchSpeedDialGroup2GUID
			, Field.SwitchSpeedDialGroup2GUID_CAIRS
			, Field.Customer_Group
			, Field.Customer_Group_CAIRS
			, Field.Customer_SubGroup
			, Field.Customer_SubGroup_CAIRS
			, Field.CXGRP
			, Field.CXGRP_CAIRS
			, Field.RAX
			, Field.RAX_CAIRS
			, Field.Ring_Type
			, Field.Ring_Type_CAIRS
			, Field.Password
			, Field.Password_CAIRS
			, Field.Profile
			, Field.Profile_CAIRS
			, Field.FeaturePackageGUID
			, Field.FeaturePackageGUID_CAIRS
			, Field.ILNATT
			, Field.ILNATT_CAIRS
			, Field.Zone
			, Field.Zone_CAIRS
			, Field.Key_Dial_Tone_Feature
			, Field.Key_Dial_Tone_Feature_CAIRS
			, Field.COSNameGUID
			, Field.COSNameGUID_CAIRS
			, Field.CORNameGUID
			, Field.CORNameGUID_CAIRS
			, Field.Hunt
			, Field.Hunt_CAIRS
			, Field.SIP_Client_Type
			, Field.SIP_Client_Type_CAIRS
			, Field.SIP_EP_Name
			, Field.SIP_EP_Name_CAIRS
			, Field.SIP_VMG_Name
			, Field.SIP_VMG_Name_CAIRS
			, Field.SIP_DN
			, Field.SIP_DN_CAIRS
			, Field.SIP_Time_Zone
			, Field.SIP_Time_Zone_CAIRS
			, Field.SIP_Location
			, Field.SIP_Location_CAIRS
			, Field.SIP_Package
			, Field.SIP_Package_CAIRS
			, Field.SIP_URI
			, Field.SIP_URI_CAIRS
			, Field.SIP_Sub_Domain
			, Field.SIP_Sub_Domain_CAIRS
			, Field.SIP_Group_DN
			, Field.SIP_Group_DN_CAIRS
			, Field.SIP_Group_Type
			, Field.SIP_Group_Type_CAIRS
			, Field.CICM_User
			, Field.CICM_User_CAIRS
			, Field.Enterprise
			, Field.Enterprise_CAIRS
			, Field.LineClassCodeGUID
			, Field.LineClassCodeGUID_CAIRS
			, Field.DataLineClassCodeGUID
			, Field.DataLineClassCodeGUID_CAIRS
			, Field.Switch_Hunt_Group
			, Field.Switch_Hunt_Group_CAIRS
			, Field.LHK
			, Field.LHK_CAIRS
			, Field.FDN
			, Field.FDN_CAIRS
			, Field.DES
			, Field.DES_CAIRS
			, Field.LNRS
			, Field.LNRS_CAIRS
			, Field.LPK
			, Field.LPK_CAIRS
			, Field.RCO
			, Field.RCO_CAIRS
			, Field.AST
			, Field.AST_CAIRS
			, Field.IAPG
			, Field.IAPG_CAIRS
			, Field.VoiceMail
			, Field.VoiceMail_CAIRS
			, Field.CallPickUpGroupMemberGUID
			, Field.CallPickUpGroupMemberGUID_CAIRS
			, Field.CallPickUpGroupGUID
			, Field.CallPickUpGroupGUID_CAIRS
			, Field.CPU_Options
			, Field.CPU_Options_CAIRS
			, Field.IntercomGroupMemberGUID
			, Field.IntercomGroupMemberGUID_CAIRS
			, Field.IntercomGroupGUID
			, Field.IntercomGroupGUID_CAIRS
			, Field.Intercom_Address
			, Field.Intercom_Address_CAIRS
			, Field.AcdGroupGUID
			, Field.AcdGroupGUID_CAIRS
			, Field.Options
			, Field.Options_CAIRS
			, Field.LCC
			, Field.LCC_CAIRS
			, Field.Expansion_Module
			, Field.Expansion_Module_CAIRS
			, Field.Expansion_Module_Count
			, Field.Expansion_Module_Count_CAIRS
			, Field.BuildingGUID
			, Field.BuildingGUID_CAIRS
			, Field.Floor
			, Field.Floor_CAIRS
			, Field.Room
			, Field.Room_CAIRS
			, Field.Jack
			, Field.Jack_CAIRS
			, Field.Connectivity_Misc_1
			, Field.Connectivity_Misc_1_CAIRS
			, Field.Connectivity_Misc_2
			, Field.Connectivity_Misc_2_CAIRS
			, Field.Connectivity_Misc_3
			, Field.Connectivity_Misc_3_CAIRS
			, Field.BFTN
			, Field.BFTN_CAIRS
			, Field.Channel
			, Field.Channel_CAIRS
			, Field.PrimaryExtension
			, Field.PrimaryExtension_CAIRS
		};
        /// <summary>
        /// Each constant's value matches its own identifier, so referring to Field.X instead of
        /// typing the string turns a misspelled column name into a compile error rather than a
        /// runtime mismatch. Like TableName, these const values are copied into callers when they
        /// compile.
        /// </summary>
        public static class Field
        {

			  /// <summary>
			  /// GUID is the first of five names that have no _CAIRS partner, and it sits at index
			  /// 0 of Fields. There is no GUID_CAIRS constant, so code that builds twin names by
			  /// adding the suffix must not assume one exists for these five.
			  /// </summary>
			  public const System.String GUID = "GUID";
			public const System.String SyncProjectGUID = "SyncProjectGUID";
			public const System.String Processing_State = "Processing_State";
			public const System.String Record_State = "Record_State";
			/// <summary>
			/// Status is the last unpaired name, at index 4. None of the five unpaired names ends
			/// in "_CAIRS", so a suffix test on that text separates the 144 twin columns from
			/// everything else.
			/// </summary>
			public const System.String Status = "Status";
			/// <summary>
			/// From here to the end, every base name is followed directly by its twin, whose value
			/// is the base value plus "_CAIRS". For example, "SetMainGUID" becomes
			/// "SetMainGUID_CAIRS". This first pair takes indexes 5 and 6 in Fields.
			/// </summary>
			public const System.String SetMainGUID = "SetMainGUID";
			public const System.String SetMainGUID_CAIRS = "SetMainGUID_CAIRS";
			public const System.String SiteGUID = "SiteGUID";
			public const System.String SiteGUID_CAIRS = "SiteGUID_CAIRS";
			public const System.String Set_Device_Identifier = "Set_Device_Identifier";
			public const System.String Set_Device_Identifier_CAIRS = "Set_Device_Identifier_CAIRS";
			public const System.String SwitchGUID = "SwitchGUID";
			public const System.String SwitchGUID_CAIRS = "SwitchGUID_CAIRS";
			public const System.String OrganizationGUID = "OrganizationGUID";
			public const System.String OrganizationGUID_CAIRS = "OrganizationGUID_CAIRS";
			public const System.String SubscriberGUID = "SubscriberGUID";
			public const System.String SubscriberGUID_CAIRS = "SubscriberGUID_CAIRS";
			/// <summary>
			/// This name uses the mixed-case "Guid" ending, unlike the "GUID" spelling elsewhere. A
			/// case-sensitive comparison has to use it exactly as written. The pair occupies
			/// indexes 17 and 18.
			/// </summary>
			public const System.String TCOGuid = "TCOGuid";
			public const System.String TCOGuid_CAIRS = "TCOGuid_CAIRS";
			public const System.String SetTemplateGUID = "SetTemplateGUID";
			public const System.String SetTemplateGUID_CAIRS = "SetTemplateGUID_CAIRS";
			public const System.String SetTypeGUID = "SetTypeGUID";
			public const System.String SetTypeGUID_CAIRS = "SetTypeGUID_CAIRS";
			public const System.String PortGUID = "PortGUID";
			public const System.String PortGUID_CAIRS = "PortGUID_CAIRS";
			public const System.String PortDescription = "PortDescription";
			public const System.String PortDescription_CAIRS = "PortDescription_CAIRS";
			public const System.String FeatureKeyMapGUID = "FeatureKeyMapGUID";
			public const System.String FeatureKeyMapGUID_CAIRS = "FeatureKeyMapGUID_CAIRS";
			public const System.String Trouble_Restoration_Priority = "Trouble_Restoration_Priority";
			public const System.String Trouble_Restoration_Priority_CAIRS = "Trouble_Restoration_Priority_CAIRS";
			public const System.String IP_Address = "IP_Address";
			public const System.String IP_Address_CAIRS = "IP_Address_CAIRS";
			public const System.String MAC_Address = "MAC_Address";
			public const System.String MAC_Address_CAIRS = "MAC_Address_CAIRS";
			/// <summary>
			/// Set_Misc_1 through Set_Misc_20 make a numbered run of 20 pairs, 40 constants at
			/// indexes 35 to 74. "Set_Misc_1" is a text prefix of Set_Misc_10 through Set_Misc_19,
			/// of all their twins, and of Set_Misc_1_CAIRS. A prefix match on it therefore picks up
			/// far more than one column.
			/// </summary>
			public const System.String Set_Misc_1 = "Set_Misc_1";
			public const System.String Set_Misc_1_CAIRS = "Set_Misc_1_CAIRS";
			public const System.String Set_Misc_2 = "Set_Misc_2";
			public const System.String Set_Misc_2_CAIRS = "Set_Misc_2_CAIRS";
			public const System.String Set_Misc_3 = "Set_Misc_3";
			public const System.String Set_Misc_3_CAIRS = "Set_Misc_3_CAIRS";
			public const System.String Set_Misc_4 = "Set_Misc_4";
			public const System.String Set_Misc_4_CAIRS = "Set_Misc_4_CAIRS";
			public const System.String Set_Misc_5 = "Set_Misc_5";
			public const System.String Set_Misc_5_CAIRS = "Set_Misc_5_CAIRS";
			public const System.String Set_Misc_6 = "Set_Misc_6";
			public const System.String Set_Misc_6_CAIRS = "Set_Misc_6_CAIRS";
			public const System.String Set_Misc_7 = "Set_Misc_7";
			public const System.String Set_Misc_7_CAIRS = "Set_Misc_7_CAIRS";
			public const System.String Set_Misc_8 = "Set_Misc_8";
			public const System.String Set_Misc_8_CAIRS = "Set_Misc_8_CAIRS";
			public const System.String Set_Misc_9 = "Set_Misc_9";
			public const System.String Set_Misc_9_CAIRS = "Set_Misc_9_CAIRS";
			public const System.String Set_Misc_10 = "Set_Misc_10";
			public const System.String Set_Misc_10_CAIRS = "Set_Misc_10_CAIRS";
			public const System.String Set_Misc_11 = "Set_Misc_11";
			public const System.String Set_Misc_11_CAIRS = "Set_Misc_11_CAIRS";
			public const System.String Set_Misc_12 = "Set_Misc_12";
			public const System.String Set_Misc_12_CAIRS = "Set_Misc_12_CAIRS";
			public const System.String Set_Misc_13 = "Set_Misc_13";
			public const System.String Set_Misc_13_CAIRS = "Set_Misc_13_CAIRS";
			public const System.String Set_Misc_14 = "Set_Misc_14";
			public const System.String Set_Misc_14_CAIRS = "Set_Misc_14_CAIRS";
			public const System.String Set_Misc_15 = "Set_Misc_15";
			public const System.String Set_Misc_15_CAIRS = "Set_Misc_15_CAIRS";
			public const System.String Set_Misc_16 = "Set_Misc_16";
			public const System.String Set_Misc_16_CAIRS = "Set_Misc_16_CAIRS";
			public const System.String Set_Misc_17 = "Set_Misc_17";
			public const System.String Set_Misc_17_CAIRS = "Set_Misc_17_CAIRS";
			public const System.String Set_Misc_18 = "Set_Misc_18";
			public const System.String Set_Misc_18_CAIRS = "Set_Misc_18_CAIRS";
			public const System.String Set_Misc_19 = "Set_Misc_19";
			public const System.String Set_Misc_19_CAIRS = "Set_Misc_19_CAIRS";
			public const System.String Set_Misc_20 = "Set_Misc_20";
			public const System.String Set_Misc_20_CAIRS = "Set_Misc_20_CAIRS";
			/// <summary>
			/// Set_Name_In_Switch follows right after the numbered run, at index 75, with its twin
			/// at 76.
			/// </summary>
			public const System.String Set_Name_In_Switch = "Set_Name_In_Switch";
			public const System.String Set_Name_In_Switch_CAIRS = "Set_Name_In_Switch_CAIRS";
			public const System.String Hybrid_Digital = "Hybrid_Digital";
			public const System.String Hybrid_Digital_CAIRS = "Hybrid_Digital_CAIRS";
			public const System.String Primary_Number_Button = "Primary_Number_Button";
			public const System.String Primary_Number_Button_CAIRS = "Primary_Number_Button_CAIRS";
			public const System.String Coverage_Path_1 = "Coverage_Path_1";
			public const System.String Coverage_Path_1_CAIRS = "Coverage_Path_1_CAIRS";
			public const System.String Coverage_Path_2 = "Coverage_Path_2";
			public const System.String Coverage_Path_2_CAIRS = "Coverage_Path_2_CAIRS";
			public const System.String EmergencyResponseLocationGUID = "EmergencyResponseLocationGUID";
			public const System.String EmergencyResponseLocationGUID_CAIRS = "EmergencyResponseLocationGUID_CAIRS";
			public const System.String SetButtonGUID = "SetButtonGUID";
			public const System.String SetButtonGUID_CAIRS = "SetButtonGUID_CAIRS";
			/// <summary>
			/// SetGUID and SetMainGUID are separate columns with different values, at indexes 89
			/// and 5. One cannot be used to look up the other.
			/// </summary>
			public const System.String SetGUID = "SetGUID";
			public const System.String SetGUID_CAIRS = "SetGUID_CAIRS";
			public const System.String Button_Number = "Button_Number";
			public const System.String Button_Number_CAIRS = "Button_Number_CAIRS";
			public const System.String Button_Type = "Button_Type";
			public const System.String Button_Type_CAIRS = "Button_Type_CAIRS";
			public const System.String Button_Channel = "Button_Channel";
			public const System.String Button_Channel_CAIRS = "Button_Channel_CAIRS";
			public const System.String DirectoryLineGUID = "DirectoryLineGUID";
			public const System.String DirectoryLineGUID_CAIRS = "DirectoryLineGUID_CAIRS";
			public const System.String NumberPlanListingGUID = "NumberPlanListingGUID";
			public const System.String NumberPlanListingGUID_CAIRS = "NumberPlanListingGUID_CAIRS";
			public const System.String PrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
			public const System.String PrimaryDirectoryLineListingGUID_CAIRS = "PrimaryDirectoryLineListingGUID_CAIRS";
			/// <summary>
			/// DirLinePropsGUID and DirectoryLinePropertiesGUID, which is declared further down,
			/// are two different strings and two different columns. A lookup by one will not find
			/// the other. This pair sits at indexes 103 and 104.
			/// </summary>
			public const System.String DirLinePropsGUID = "DirLinePropsGUID";
			public const System.String DirLinePropsGUID_CAIRS = "DirLinePropsGUID_CAIRS";
			public const System.String Trouble_Priority = "Trouble_Priority";
			public const System.String Trouble_Priority_CAIRS = "Trouble_Priority_CAIRS";
			public const System.String Yearly_Audit_Date = "Yearly_Audit_Date";
			public const System.String Yearly_Audit_Date_CAIRS = "Yearly_Audit_Date_CAIRS";
			public const System.String Install_Date = "Install_Date";
			public const System.String Install_Date_CAIRS = "Install_Date_CAIRS";
			public const System.String Personnel = "Personnel";
			public const System.String Personnel_CAIRS = "Personnel_CAIRS";
			public const System.String Job_Description = "Job_Description";
			public const System.String Job_Description_CAIRS = "Job_Description_CAIRS";
			public const System.String Office_Symbol = "Office_Symbol";
			public const System.String Office_Symbol_CAIRS = "Office_Symbol_CAIRS";
			public const System.String Contact_Phone_Number = "Contact_Phone_Number";
			public const System.String Contact_Phone_Number_CAIRS = "Contact_Phone_Number_CAIRS";
			public const System.String Key_Word = "Key_Word";
			public const System.String Key_Word_CAIRS = "Key_Word_CAIRS";
			public const System.String Public_Display_Name = "Public_Display_Name";
			public const System.String Public_Display_Name_CAIRS = "Public_Display_Name_CAIRS";
			public const System.String Private_Display_Name = "Private_Display_Name";
			public const System.String Private_Display_Name_CAIRS = "Private_Display_Name_CAIRS";
			public const System.String Long_Display_Name = "Long_Display_Name";
			public const System.String Long_Display_Name_CAIRS = "Long_Display_Name_CAIRS";
			public const System.String Publishing = "Publishing";
			public const System.String Publishing_CAIRS = "Publishing_CAIRS";
			public const System.String Alt_Number = "Alt_Number";
			public const System.String Alt_Number_CAIRS = "Alt_Number_CAIRS";
			/// <summary>
			/// Directory_Misc_1 through Directory_Misc_10 form 10 pairs, 20 constants at indexes
			/// 131 to 150. As with Set_Misc, "Directory_Misc_1" is a prefix of Directory_Misc_10
			/// and its twin.
			/// </summary>
			public const System.String Directory_Misc_1 = "Directory_Misc_1";
			public const System.String Directory_Misc_1_CAIRS = "Directory_Misc_1_CAIRS";
			public const System.String Directory_Misc_2 = "Directory_Misc_2";
			public const System.String Directory_Misc_2_CAIRS = "Directory_Misc_2_CAIRS";
			public const System.String Directory_Misc_3 = "Directory_Misc_3";
			public const System.String Directory_Misc_3_CAIRS = "Directory_Misc_3_CAIRS";
			public const System.String Directory_Misc_4 = "Directory_Misc_4";
			public const System.String Directory_Misc_4_CAIRS = "Directory_Misc_4_CAIRS";
			public const System.String Directory_Misc_5 = "Directory_Misc_5";
			public const System.String Directory_Misc_5_CAIRS = "Directory_Misc_5_CAIRS";
			public const System.String Directory_Misc_6 = "Directory_Misc_6";
			public const System.String Directory_Misc_6_CAIRS = "Directory_Misc_6_CAIRS";
			public const System.String Directory_Misc_7 = "Directory_Misc_7";
			public const System.String Directory_Misc_7_CAIRS = "Directory_Misc_7_CAIRS";
			public const System.String Directory_Misc_8 = "Directory_Misc_8";
			public const System.String Directory_Misc_8_CAIRS = "Directory_Misc_8_CAIRS";
			public const System.String Directory_Misc_9 = "Directory_Misc_9";
			public const System.String Directory_Misc_9_CAIRS = "Directory_Misc_9_CAIRS";
			public const System.String Directory_Misc_10 = "Directory_Misc_10";
			public const System.String Directory_Misc_10_CAIRS = "Directory_Misc_10_CAIRS";
			public const System.String Call_Appearance_Number = "Call_Appearance_Number";
			public const System.String Call_Appearance_Number_CAIRS = "Call_Appearance_Number_CAIRS";
			public const System.String Active_Or_Suspended = "Active_Or_Suspended";
			public const System.String Active_Or_Suspended_CAIRS = "Active_Or_Suspended_CAIRS";
			/// <summary>
			/// This is the longer spelling, distinct from DirLinePropsGUID. Its pair takes indexes
			/// 155 and 156.
			/// </summary>
			public const System.String DirectoryLinePropertiesGUID = "DirectoryLinePropertiesGUID";
			public const System.String DirectoryLinePropertiesGUID_CAIRS = "DirectoryLinePropertiesGUID_CAIRS";
			/// <summary>
			/// Three ClassOfService names, for the plain, Data and Voice kinds, are followed by the
			/// same three for ClassOfRestriction. That makes six pairs, or 12 constants, at indexes
			/// 157 to 168.
			/// </summary>
			public const System.String ClassOfServiceGUID = "ClassOfServiceGUID";
			public const System.String ClassOfServiceGUID_CAIRS = "ClassOfServiceGUID_CAIRS";
			public const System.String ClassOfServiceDataGUID = "ClassOfServiceDataGUID";
			public const System.String ClassOfServiceDataGUID_CAIRS = "ClassOfServiceDataGUID_CAIRS";
			public const System.String ClassOfServiceVoiceGUID = "ClassOfServiceVoiceGUID";
			public const System.String ClassOfServiceVoiceGUID_CAIRS = "ClassOfServiceVoiceGUID_CAIRS";
			public const System.String ClassOfRestrictionGUID = "ClassOfRestrictionGUID";
			public const System.String ClassOfRestrictionGUID_CAIRS = "ClassOfRestrictionGUID_CAIRS";
			public const System.String ClassOfRestrictionDataGUID = "ClassOfRestrictionDataGUID";
			public const System.String ClassOfRestrictionDataGUID_CAIRS = "ClassOfRestrictionDataGUID_CAIRS";
			public const System.String ClassOfRestrictionVoiceGUID = "ClassOfRestrictionVoiceGUID";
			public const System.String ClassOfRestrictionVoiceGUID_CAIRS = "ClassOfRestrictionVoiceGUID_CAIRS";
			/// <summary>
			/// The group number is inside the name rather than at its end. The two speed-dial pairs
			/// use indexes 169 to 172, so "SwitchSpeedDialGroup1" is not a prefix of the Group2
			/// names.
			/// </summary>
			public const System.String SwitchSpeedDialGroup1GUID = "SwitchSpeedDialGroup1GUID";
			public const System.String SwitchSpeedDialGroup1GUID_CAIRS = "SwitchSpeedDialGroup1GUID_CAIRS";
			public const System.String SwitchSpeedDialGroup2GUID = "SwitchSpeedDialGroup2GUID";
			public const System.String SwitchSpeedDialGroup2GUID_CAIRS = "SwitchSpeedDialGroup2GUID_CAIRS";
			public const System.String Customer_Group = "Customer_Group";
			public const System.String Customer_Group_CAIRS = "Customer_Group_CAIRS";
			public const System.String Customer_SubGroup = "Customer_SubGroup";
			public const System.String Customer_SubGroup_CAIRS = "Customer_SubGroup_CAIRS";
			public const System.String CXGRP = "CXGRP";
			public const System.String CXGRP_CAIRS = "CXGRP_CAIRS";
			public const System.String RAX = "RAX";
			public const System.String RAX_CAIRS = "RAX_CAIRS";
			public const System.String Ring_Type = "Ring_Type";
			public const System.String Ring_Type_CAIRS = "Ring_Type_CAIRS";
			public const System.String Password = "Password";
			public const System.String Password_CAIRS = "Password_CAIRS";
			public const System.String Profile = "Profile";
			public const System.String Profile_CAIRS = "Profile_CAIRS";
			public const System.String FeaturePackageGUID = "FeaturePackageGUID";
			public const System.String FeaturePackageGUID_CAIRS = "FeaturePackageGUID_CAIRS";
			public const System.String ILNATT = "ILNATT";
			public const System.String ILNATT_CAIRS = "ILNATT_CAIRS";
			public const System.String Zone = "Zone";
			public const System.String Zone_CAIRS = "Zone_CAIRS";
			public const System.String Key_Dial_Tone_Feature = "Key_Dial_Tone_Feature";
			public const System.String Key_Dial_Tone_Feature_CAIRS = "Key_Dial_Tone_Feature_CAIRS";
			/// <summary>
			/// COSNameGUID and CORNameGUID are separate from the ClassOfServiceGUID and
			/// ClassOfRestrictionGUID columns above. They sit at indexes 195 and 197, each followed
			/// by its twin.
			/// </summary>
			public const System.String COSNameGUID = "COSNameGUID";
			public const System.String COSNameGUID_CAIRS = "COSNameGUID_CAIRS";
			public const System.String CORNameGUID = "CORNameGUID";
			public const System.String CORNameGUID_CAIRS = "CORNameGUID_CAIRS";
			public const System.String Hunt = "Hunt";
			public const System.String Hunt_CAIRS = "Hunt_CAIRS";
			/// <summary>
			/// The SIP_ names form 11 pairs, 22 constants at indexes 201 to 222. They all share the
			/// "SIP_" prefix and no other constant starts with it, so a prefix filter on "SIP_"
			/// selects exactly this block.
			/// </summary>
			public const System.String SIP_Client_Type = "SIP_Client_Type";
			public const System.String SIP_Client_Type_CAIRS = "SIP_Client_Type_CAIRS";
			public const System.String SIP_EP_Name = "SIP_EP_Name";
			public const System.String SIP_EP_Name_CAIRS = "SIP_EP_Name_CAIRS";
			public const System.String SIP_VMG_Name = "SIP_VMG_Name";
			public const System.String SIP_VMG_Name_CAIRS = "SIP_VMG_Name_CAIRS";
			public const System.String SIP_DN = "SIP_DN";
			public const System.String SIP_DN_CAIRS = "SIP_DN_CAIRS";
			public const System.String SIP_Time_Zone = "SIP_Time_Zone";
			public const System.String SIP_Time_Zone_CAIRS = "SIP_Time_Zone_CAIRS";
			public const System.String SIP_Location = "SIP_Location";
			public const System.String SIP_Location_CAIRS = "SIP_Location_CAIRS";
			public const System.String SIP_Package = "SIP_Package";
			public const System.String SIP_Package_CAIRS = "SIP_Package_CAIRS";
			public const System.String SIP_URI = "SIP_URI";
			public const System.String SIP_URI_CAIRS = "SIP_URI_CAIRS";
			public const System.String SIP_Sub_Domain = "SIP_Sub_Domain";
			public const System.String SIP_Sub_Domain_CAIRS = "SIP_Sub_Domain_CAIRS";
			public const System.String SIP_Group_DN = "SIP_Group_DN";
			public const System.String SIP_Group_DN_CAIRS = "SIP_Group_DN_CAIRS";
			public const System.String SIP_Group_Type = "SIP_Group_Type";
			public const System.String SIP_Group_Type_CAIRS = "SIP_Group_Type_CAIRS";
			public const System.String CICM_User = "CICM_User";
			public const System.String CICM_User_CAIRS = "CICM_User_CAIRS";
			public const System.String Enterprise = "Enterprise";
			public const System.String Enterprise_CAIRS = "Enterprise_CAIRS";
			public const System.String LineClassCodeGUID = "LineClassCodeGUID";
			public const System.String LineClassCodeGUID_CAIRS = "LineClassCodeGUID_CAIRS";
			public const System.String DataLineClassCodeGUID = "DataLineClassCodeGUID";
			public const System.String DataLineClassCodeGUID_CAIRS = "DataLineClassCodeGUID_CAIRS";
			public const System.String Switch_Hunt_Group = "Switch_Hunt_Group";
			public const System.String Switch_Hunt_Group_CAIRS = "Switch_Hunt_Group_CAIRS";
			/// <summary>
			/// Eight short upper-case names, LHK, FDN, DES, LNRS, LPK, RCO, AST and IAPG, form
			/// pairs at indexes 233 to 248. Their values keep the same upper-case text as the
			/// identifiers.
			/// </summary>
			public const System.String LHK = "LHK";
			public const System.String LHK_CAIRS = "LHK_CAIRS";
			public const System.String FDN = "FDN";
			public const System.String FDN_CAIRS = "FDN_CAIRS";
			public const System.String DES = "DES";
			public const System.String DES_CAIRS = "DES_CAIRS";
			public const System.String LNRS = "LNRS";
			public const System.String LNRS_CAIRS = "LNRS_CAIRS";
			public const System.String LPK = "LPK";
			public const System.String LPK_CAIRS = "LPK_CAIRS";
			public const System.String RCO = "RCO";
			public const System.String RCO_CAIRS = "RCO_CAIRS";
			public const System.String AST = "AST";
			public const System.String AST_CAIRS = "AST_CAIRS";
			public const System.String IAPG = "IAPG";
			public const System.String IAPG_CAIRS = "IAPG_CAIRS";
			public const System.String VoiceMail = "VoiceMail";
			public const System.String VoiceMail_CAIRS = "VoiceMail_CAIRS";
			public const System.String CallPickUpGroupMemberGUID = "CallPickUpGroupMemberGUID";
			public const System.String CallPickUpGroupMemberGUID_CAIRS = "CallPickUpGroupMemberGUID_CAIRS";
			public const System.String CallPickUpGroupGUID = "CallPickUpGroupGUID";
			public const System.String CallPickUpGroupGUID_CAIRS = "CallPickUpGroupGUID_CAIRS";
			/// <summary>
			/// CPU_Options is distinct from the plain Options column declared below, at index 265.
			/// The two differ in their leading text, and "Options" is a suffix of "CPU_Options". A
			/// match on the end of the name can therefore hit both. This pair sits at indexes 255
			/// and 256.
			/// </summary>
			public const System.String CPU_Options = "CPU_Options";
			public const System.String CPU_Options_CAIRS = "CPU_Options_CAIRS";
			public const System.String IntercomGroupMemberGUID = "IntercomGroupMemberGUID";
			public const System.String IntercomGroupMemberGUID_CAIRS = "IntercomGroupMemberGUID_CAIRS";
			public const System.String IntercomGroupGUID = "IntercomGroupGUID";
			public const System.String IntercomGroupGUID_CAIRS = "IntercomGroupGUID_CAIRS";
			public const System.String Intercom_Address = "Intercom_Address";
			public const System.String Intercom_Address_CAIRS = "Intercom_Address_CAIRS";
			public const System.String AcdGroupGUID = "AcdGroupGUID";
			public const System.String AcdGroupGUID_CAIRS = "AcdGroupGUID_CAIRS";
			public const System.String Options = "Options";
			public const System.String Options_CAIRS = "Options_CAIRS";
			public const System.String LCC = "LCC";
			public const System.String LCC_CAIRS = "LCC_CAIRS";
			public const System.String Expansion_Module = "Expansion_Module";
			public const System.String Expansion_Module_CAIRS = "Expansion_Module_CAIRS";
			/// <summary>
			/// "Expansion_Module" is a prefix of Expansion_Module_Count and of both twins. A
			/// StartsWith test on the shorter name therefore returns four columns. The Count pair
			/// occupies indexes 269 and 270.
			/// </summary>
			public const System.String Expansion_Module_Count = "Expansion_Module_Count";
			public const System.String Expansion_Module_Count_CAIRS = "Expansion_Module_Count_CAIRS";
			public const System.String BuildingGUID = "BuildingGUID";
			public const System.String BuildingGUID_CAIRS = "BuildingGUID_CAIRS";
			public const System.String Floor = "Floor";
			public const System.String Floor_CAIRS = "Floor_CAIRS";
			public const System.String Room = "Room";
			public const System.String Room_CAIRS = "Room_CAIRS";
			public const System.String Jack = "Jack";
			public const System.String Jack_CAIRS = "Jack_CAIRS";
			/// <summary>
			/// Connectivity_Misc_1 through Connectivity_Misc_3 give three pairs, six constants at
			/// indexes 281 to 286.
			/// </summary>
			public const System.String Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const System.String Connectivity_Misc_1_CAIRS = "Connectivity_Misc_1_CAIRS";
			public const System.String Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const System.String Connectivity_Misc_2_CAIRS = "Connectivity_Misc_2_CAIRS";
			public const System.String Connectivity_Misc_3 = "Connectivity_Misc_3";
			public const System.String Connectivity_Misc_3_CAIRS = "Connectivity_Misc_3_CAIRS";
			public const System.String BFTN = "BFTN";
			public const System.String BFTN_CAIRS = "BFTN_CAIRS";
			/// <summary>
			/// Channel is separate from Button_Channel, declared earlier at index 97. "Channel" is
			/// a suffix of it, so only an exact comparison keeps the two apart. Channel itself sits
			/// at index 289.
			/// </summary>
			public const System.String Channel = "Channel";
			public const System.String Channel_CAIRS = "Channel_CAIRS";
			/// <summary>
			/// PrimaryExtension is the last pair, at indexes 291 and 292, and closes both the Field
			/// list and the Fields array. New pairs appended after it leave every existing index
			/// unchanged. Adding a name anywhere earlier renumbers everything that follows.
			/// </summary>
			public const System.String PrimaryExtension = "PrimaryExtension";
			public const System.String PrimaryExtension_CAIRS = "PrimaryExtension_CAIRS";
		

        }
    }
}
