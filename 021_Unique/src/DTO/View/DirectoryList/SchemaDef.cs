/*
 * Maps the DirectoryList view and each of its columns to string constants, so code that builds
 * queries or reads results can name a column through an identifier instead of repeating the
 * literal. Each constant name is Fd plus the column name without underscores, while the value
 * keeps the exact database spelling. For example, FdButtonNumber holds "Button_Number". These are
 * const fields, so their values are copied into calling assemblies at compile time, and changing a
 * value needs those callers rebuilt as well.
 */
namespace Unique.DTO.View.DirectoryList
{
    public class SchemaDef
    {  
        /// <summary>
        /// The view name that qualifies column names; nothing here checks it against the database,
        /// so it must match the view exactly.
        /// </summary>
        public const string TableOrViewName = "DirectoryList";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdNumber = "Number";
        public const string FdButtonNumber = "Button_Number";
        public const string FdPrimaryNumber = "Primary_Number";
        public const string FdLastName = "Last_Name";
        public const string FdFirstName = "First_Name";
        public const string FdMiddleName = "Middle_Name";
        public const string FdAltNumber = "Alt_Number";
        public const string FdRank = "Rank";
        public const string FdPublishing = "Publishing";
        public const string FdPersonnel = "Personnel";
        public const string FdJobDescription = "Job_Description";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdOrganization = "Organization";
        public const string FdOrganizationPath = "Organization_Path";
        public const string FdOrganizationAbbreviation = "Organization_Abbreviation";
        public const string FdOrganizationDescription = "Organization_Description";
        public const string FdClassOfService = "Class_Of_Service";
        public const string FdClassOfServiceName = "Class_Of_Service_Name";
        public const string FdClassOfRestriction = "Class_Of_Restriction";
        public const string FdClassOfRestrictionName = "Class_Of_Restriction_Name";
        /// <summary>
        /// SiteGUID and Site are separate columns, as are BuildingGUID and Building, so pick the
        /// constant for the column actually wanted.
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSite = "Site";
        public const string FdAccountNumber = "Account_Number";
        public const string FdAccountStatus = "Account_Status";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdBuilding = "Building";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdBuildingDescription = "Building_Description";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdInstallDate = "Install_Date";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        /// <summary>
        /// The four Set_Misc and five Directory_Misc values are numbered from 1 and keep the
        /// underscore before the digit.
        /// </summary>
        public const string FdSetMisc1 = "Set_Misc_1";
        public const string FdSetMisc2 = "Set_Misc_2";
        public const string FdSetMisc3 = "Set_Misc_3";
        public const string FdSetMisc4 = "Set_Misc_4";
        public const string FdDirectoryMisc1 = "Directory_Misc_1";
        public const string FdDirectoryMisc2 = "Directory_Misc_2";
        public const string FdDirectoryMisc3 = "Directory_Misc_3";
        public const string FdDirectoryMisc4 = "Directory_Misc_4";
        public const string FdDirectoryMisc5 = "Directory_Misc_5";
        /// <summary>
        /// These three flag values have no underscores, so each value equals its constant name
        /// after Fd.
        /// </summary>
        public const string FdIsMultiLineHuntMember = "IsMultiLineHuntMember";
        public const string FdIsMultiLineHuntPrimary = "IsMultiLineHuntPrimary";
        public const string FdIsSpeedDialGroup = "IsSpeedDialGroup";
        public const string FdOfficial = "Official";
    }
}
