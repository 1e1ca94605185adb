/*
 * Lists the DirectoryNumberAssigned view name and its 35 column names as constants, in the same
 * order as the properties on DTOBasic. Values keep the database spelling with underscores, while
 * the constant names drop them, so FdYearlyAuditDate holds "Yearly_Audit_Date". The DTO attributes
 * repeat these strings as literals, so a column rename needs both updated.
 */
namespace Unique.DTO.View.DirectoryNumberAssigned
{
    public class SchemaDef
    {  
        /// <summary>
        /// SchemaName uses this as the prefix for qualified names, for example
        /// "DirectoryNumberAssigned.Site".
        /// </summary>
        public const string TableOrViewName = "DirectoryNumberAssigned";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSetGUID = "SetGUID";
        public const string FdSite = "Site";
        /// <summary>
        /// GUID sits sixth, after Site, in line with the DTO property order; order has no effect on
        /// lookups, because each constant is read by name.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdPrimaryDirectoryLineListingGUID = "PrimaryDirectoryLineListingGUID";
        public const string FdSetButtonGUID = "SetButtonGUID";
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
        public const string FdDirectoryMisc1 = "Directory_Misc_1";
        public const string FdDirectoryMisc2 = "Directory_Misc_2";
        public const string FdDirectoryMisc3 = "Directory_Misc_3";
        public const string FdDirectoryMisc4 = "Directory_Misc_4";
        public const string FdDirectoryMisc5 = "Directory_Misc_5";
        public const string FdDirectoryMisc6 = "Directory_Misc_6";
        public const string FdDirectoryMisc7 = "Directory_Misc_7";
        public const string FdDirectoryMisc8 = "Directory_Misc_8";
        public const string FdDirectoryMisc9 = "Directory_Misc_9";
        /// <summary>
        /// Directory_Misc_10 keeps both digits, and a plain prefix match on "Directory_Misc_1"
        /// would also match this name.
        /// </summary>
        public const string FdDirectoryMisc10 = "Directory_Misc_10";
        public const string FdCallAppearanceNumber = "Call_Appearance_Number";
        public const string FdActiveOrSuspended = "Active_Or_Suspended";
    }
}
