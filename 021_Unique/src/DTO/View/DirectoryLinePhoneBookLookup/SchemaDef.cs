/*
 * Holds the DirectoryLinePhoneBookLookup view name and its column names as string constants, so
 * code that queries or maps that view can refer to each column through one shared name instead of
 * repeating literals.
 */
namespace Unique.DTO.View.DirectoryLinePhoneBookLookup
{
    /// <summary>
    /// The class has only const members, so it is used through its type name and never needs an
    /// instance.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// These are const fields, so their values are compiled into every assembly that references
        /// them, and a changed value reaches those assemblies only after they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "DirectoryLinePhoneBookLookup";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// The member names drop the underscores, but the string values keep them, because the
        /// strings must match the database column names exactly, for example FdDirectoryNumber
        /// holds "Directory_Number".
        /// </summary>
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdAltNumber = "Alt_Number";
        public const string FdJobDescription = "Job_Description";
        public const string FdPersonnel = "Personnel";
        public const string FdOfficeSymbol = "Office_Symbol";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdRoom = "Room";
        public const string FdKeyWord = "Key_Word";
        public const string FdPublishing = "Publishing";
        public const string FdContactPhoneNumber = "Contact_Phone_Number";
        public const string FdSubscriberGUID = "SubscriberGUID";
        /// <summary>
        /// The Directory_Misc columns run from 1 through 10 with no gaps, and each name ends with
        /// its number after an underscore.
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
        /// <summary>
        /// The Set_Misc columns run from 1 through 20 in the same pattern; the DirectoryList view
        /// below exposes only Set_Misc_1 through Set_Misc_4.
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
    }
}
