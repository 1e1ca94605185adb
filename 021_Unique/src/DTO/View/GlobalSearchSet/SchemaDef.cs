/*
 * Holds the column names of the GlobalSearchSet table or view as compile-time string constants,
 * plus the table or view name itself. The fields are grouped as follows: GUID columns first, then
 * the single PrimarySearchField column, then the SecondarySearchField columns, including numbered
 * Set_Misc and Directory_Misc runs. Nothing here does any work at run time; callers read the
 * constants through the type name. The same literals are typed again in SchemaName, so a rename
 * has to be made in both classes.
 */
namespace Unique.DTO.View.GlobalSearchSet
{
    /// <summary>
    /// Has no instance members, so creating an instance gives access to nothing; every member is
    /// reached as SchemaDef.FdXxx or SchemaDef.TableOrViewName.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Because this is const, C# copies the value into every assembly that reads it at compile
        /// time, so a changed value only reaches other assemblies when they are rebuilt. The same
        /// applies to all Fd constants below.
        /// </summary>
        public const string TableOrViewName = "GlobalSearchSet";                              
        /// <summary>
        /// Each Fd constant's value must match the column name exactly as the table or view defines
        /// it. The C# name drops the underscores, so SecondarySearchField_Port_Name becomes
        /// FdSecondarySearchFieldPortName.
        /// </summary>
        public const string FdGUID = "GUID"; 
        public const string FdSolrCategory = "SolrCategory"; 
        public const string FdSiteGUID = "SiteGUID"; 
        public const string FdSwitchGUID = "SwitchGUID"; 
        public const string FdOrganizationGUID = "OrganizationGUID"; 
        public const string FdSubscriberGUID = "SubscriberGUID"; 
        /// <summary>
        /// The value ends in Guid with that casing, unlike the GUID spelling of the neighbouring
        /// columns. Keep it as it stands when comparing or copying names.
        /// </summary>
        public const string FdTCOGuid = "TCOGuid"; 
        public const string FdSetTemplateGUID = "SetTemplateGUID"; 
        public const string FdSetTypeGUID = "SetTypeGUID"; 
        public const string FdFeatureKeyMapGUID = "FeatureKeyMapGUID"; 
        /// <summary>
        /// This is the only column in the class whose value begins with PrimarySearchField; every
        /// later column begins with SecondarySearchField_.
        /// </summary>
        public const string FdPrimarySearchFieldDirectoryNumber = "PrimarySearchField_Directory_Number"; 
        public const string FdSecondarySearchFieldPortName = "SecondarySearchField_Port_Name"; 
        public const string FdSecondarySearchFieldSetNameInSwitch = "SecondarySearchField_Set_Name_In_Switch"; 
        /// <summary>
        /// The value has no underscore between Port and Description, unlike the word-by-word
        /// underscores of its neighbours. The column name therefore cannot be rebuilt from the
        /// constant name by the usual pattern.
        /// </summary>
        public const string FdSecondarySearchFieldPortDescription = "SecondarySearchField_PortDescription"; 
        public const string FdSecondarySearchFieldJobDescription = "SecondarySearchField_Job_Description"; 
        public const string FdSecondarySearchFieldContactPhoneNumber = "SecondarySearchField_Contact_Phone_Number";
        public const string FdSecondarySearchFieldKeyWord = "SecondarySearchField_Key_Word";
        public const string FdSecondarySearchFieldPublicDisplayName = "SecondarySearchField_Public_Display_Name"; 
        public const string FdSecondarySearchFieldAltNumber = "SecondarySearchField_Alt_Number"; 
        public const string FdSecondarySearchFieldOfficeSymbol = "SecondarySearchField_Office_Symbol"; 
        public const string FdSecondarySearchFieldPrivateDisplayName = "SecondarySearchField_Private_Display_Name"; 
        public const string FdSecondarySearchFieldLongDisplayName = "SecondarySearchField_Long_Display_Name"; 
        public const string FdSecondarySearchFieldPersonnel = "SecondarySearchField_Personnel"; 
        public const string FdSecondarySearchFieldTroubleRestorationPriority = "SecondarySearchField_Trouble_Restoration_Priority"; 
        /// <summary>
        /// This run has exactly twenty constants, Set_Misc_1 through Set_Misc_20. The number is
        /// appended after a final underscore and has no leading zero.
        /// </summary>
        public const string FdSecondarySearchFieldSetMisc1 = "SecondarySearchField_Set_Misc_1"; 
        public const string FdSecondarySearchFieldSetMisc2 = "SecondarySearchField_Set_Misc_2"; 
        public const string FdSecondarySearchFieldSetMisc3 = "SecondarySearchField_Set_Misc_3"; 
        public const string FdSecondarySearchFieldSetMisc4 = "SecondarySearchField_Set_Misc_4"; 
        public const string FdSecondarySearchFieldSetMisc5 = "SecondarySearchField_Set_Misc_5"; 
        public const string FdSecondarySearchFieldSetMisc6 = "SecondarySearchField_Set_Misc_6"; 
        public const string FdSecondarySearchFieldSetMisc7 = "SecondarySearchField_Set_Misc_7"; 
        public const string FdSecondarySearchFieldSetMisc8 = "SecondarySearchField_Set_Misc_8"; 
        public const string FdSecondarySearchFieldSetMisc9 = "SecondarySearchField_Set_Misc_9"; 
        public const string FdSecondarySearchFieldSetMisc10 = "SecondarySearchField_Set_Misc_10";
        public const string FdSecondarySearchFieldSetMisc11 = "SecondarySearchField_Set_Misc_11";
        public const string FdSecondarySearchFieldSetMisc12 = "SecondarySearchField_Set_Misc_12";
        public const string FdSecondarySearchFieldSetMisc13 = "SecondarySearchField_Set_Misc_13";
        public const string FdSecondarySearchFieldSetMisc14 = "SecondarySearchField_Set_Misc_14";
        public const string FdSecondarySearchFieldSetMisc15 = "SecondarySearchField_Set_Misc_15";
        public const string FdSecondarySearchFieldSetMisc16 = "SecondarySearchField_Set_Misc_16";
        public const string FdSecondarySearchFieldSetMisc17 = "SecondarySearchField_Set_Misc_17";
        public const string FdSecondarySearchFieldSetMisc18 = "SecondarySearchField_Set_Misc_18";
        public const string FdSecondarySearchFieldSetMisc19 = "SecondarySearchField_Set_Misc_19";
        public const string FdSecondarySearchFieldSetMisc20 = "SecondarySearchField_Set_Misc_20";
        /// <summary>
        /// This run has exactly ten constants, Directory_Misc_1 through Directory_Misc_10. Because
        /// Directory_Misc_1 is a prefix of Directory_Misc_10, any prefix-based match on these
        /// values would hit both.
        /// </summary>
        public const string FdSecondarySearchFieldDirectoryMisc1 = "SecondarySearchField_Directory_Misc_1"; 
        public const string FdSecondarySearchFieldDirectoryMisc2 = "SecondarySearchField_Directory_Misc_2"; 
        public const string FdSecondarySearchFieldDirectoryMisc3 = "SecondarySearchField_Directory_Misc_3"; 
        public const string FdSecondarySearchFieldDirectoryMisc4 = "SecondarySearchField_Directory_Misc_4"; 
        public const string FdSecondarySearchFieldDirectoryMisc5 = "SecondarySearchField_Directory_Misc_5"; 
        public const string FdSecondarySearchFieldDirectoryMisc6 = "SecondarySearchField_Directory_Misc_6"; 
        public const string FdSecondarySearchFieldDirectoryMisc7 = "SecondarySearchField_Directory_Misc_7"; 
        public const string FdSecondarySearchFieldDirectoryMisc8 = "SecondarySearchField_Directory_Misc_8"; 
        public const string FdSecondarySearchFieldDirectoryMisc9 = "SecondarySearchField_Directory_Misc_9"; 
        public const string FdSecondarySearchFieldDirectoryMisc10 = "SecondarySearchField_Directory_Misc_10";
        /// <summary>
        /// Unlike Switch_Name and Organization_Name below, this value has no _Name suffix.
        /// </summary>
        public const string FdSecondarySearchFieldSite = "SecondarySearchField_Site";
        public const string FdSecondarySearchFieldSwitchName = "SecondarySearchField_Switch_Name"; 
        public const string FdSecondarySearchFieldOrganizationName = "SecondarySearchField_Organization_Name"; 
        public const string FdSecondarySearchFieldFirstName = "SecondarySearchField_First_Name"; 
        public const string FdSecondarySearchFieldLastName = "SecondarySearchField_Last_Name"; 
        public const string FdSecondarySearchFieldTelephoneControlOfficerGroup = "SecondarySearchField_Telephone_Control_Officer_Group"; 
        public const string FdSecondarySearchFieldTemplateName = "SecondarySearchField_Template_Name"; 
        public const string FdSecondarySearchFieldSetTypeName = "SecondarySearchField_Set_Type_Name"; 
        public const string FdSecondarySearchFieldFeatureKeyMap = "SecondarySearchField_Feature_Key_Map"; 
        public const string FdSecondarySearchFieldMultipleAppearanceDirectoryNumbers = "SecondarySearchField_Multiple_Appearance_Directory_Numbers"; 
        /// <summary>
        /// This is the last column. A new column needs a constant here and a matching Fn method in
        /// SchemaName.
        /// </summary>
        public const string FdSecondarySearchFieldButtonFeatures = "SecondarySearchField_Button_Features"; 
    }
}
