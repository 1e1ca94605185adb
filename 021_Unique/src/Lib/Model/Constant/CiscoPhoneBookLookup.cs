/*
 * Holds the table name and 13 field names for phone book lookup entries, as the ordered Fields
 * array and as matching Field constants. The five Set_Misc columns are numbered 1 to 5 and are
 * named differently from the CUCM_Miscellaneous columns of the phone tables.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CiscoPhoneBookLookup
    {
        public const string TableName = "CiscoPhoneBookLookup";
        /// <summary>
        /// Holds thirteen entries in the same order as the Field constants. Publishing comes before
        /// the Set_Misc columns here, while in CiscoMenuList and CiscoPhone it comes after the
        /// miscellaneous ones.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "SiteGUID", "OrganizationGUID", "Directory_Number", "Personnel", "BuildingGUID", "Room", "Publishing", "Set_Misc_1", "Set_Misc_2", "Set_Misc_3", "Set_Misc_4", "Set_Misc_5" };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Directory_Number = "Directory_Number";
            /// <summary>
            /// Personnel and Room are stored as plain values beside the BuildingGUID column.
            /// </summary>
            public const string Personnel = "Personnel";
            public const string BuildingGUID = "BuildingGUID";
            public const string Room = "Room";
            public const string Publishing = "Publishing";
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
        }
    }
}
