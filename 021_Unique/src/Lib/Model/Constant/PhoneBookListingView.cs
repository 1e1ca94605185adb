/*
 * Names the PhoneBookListingView source and its 77 columns. Positions 0 to 65 hold
 * PhoneBookListing's columns in the same order. Eleven follow: four section columns (code, name,
 * sort order and new page), then organization, site, building and person names. Compared with
 * PhoneBookListingNotInSection it adds the section columns and has Organization_Path in place of
 * Organization_Abbreviation; its last seven names otherwise match that class in order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookListingView
    {
        /// <summary>
        /// TableName is const, so callers hold a compiled copy of this text and must be rebuilt if
        /// it changes.
        /// </summary>
        public const string TableName = "PhoneBookListingView";
        /// <summary>
        /// 77 entries; index 66 is Phone_Book_Section_Code, while index 66 in
        /// PhoneBookListingNotInSection is Organization_Name, so positions past 65 differ between
        /// those two arrays.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "SiteGUID",
            "PhoneBookSectionGUID",
            "OrganizationGUID",
            "Telephone_Number",
            "Job_Title",
            "Personnel",
            "Office_Symbol",
            "BuildingGUID",
            "Room",
            "Sort_Order",
            "Keyword",
            "Publish_Listing",
            "Print_Building_Number",
            "Print_Organization_Code",
            "Font_Bold",
            "Font_Underline",
            "Font_Italic",
            "Indent_Level",
            "Blank_Lines_Above",
            "Trailing_Digit_Count",
            "Civilian_Telephone_Number",
            "Contact_Phone_Number",
            "DirectoryLineGUID",
            "VersionStamp",
            "StandardDirectoryGUID",
            "MultipleListingGUID",
            "SubscriberGUID",
            "Phone_Book_Miscellaneous_1",
            "Phone_Book_Miscellaneous_2",
            "Phone_Book_Miscellaneous_3",
            "Phone_Book_Miscellaneous_4",
            "Phone_Book_Miscellaneous_5",
            "Phone_Book_Memo",
            "Directory_Misc_1",
            "Directory_Misc_2",
            "Directory_Misc_3",
            "Directory_Misc_4",
            "Directory_Misc_5",
            "Directory_Misc_6",
            "Directory_Misc_7",
            "Directory_Misc_8",
            "Directory_Misc_9",
            "Directory_Misc_10",
            "Set_Misc_1",
            "Set_Misc_2",
            "Set_Misc_3",
            "Set_Misc_4",
            "Set_Misc_5",
            "Set_Misc_6",
            "Set_Misc_7",
            "Set_Misc_8",
            "Set_Misc_9",
            "Set_Misc_10",
            "Set_Misc_11",
            "Set_Misc_12",
            "Set_Misc_13",
            "Set_Misc_14",
            "Set_Misc_15",
            "Set_Misc_16",
            "Set_Misc_17",
            "Set_Misc_18",
            "Set_Misc_19",
            "Set_Misc_20",
            "AS5300PhoneGUID",
            "CiscoButtonGUID",
            "Phone_Book_Section_Code",
            "Phone_Book_Section_Name",
            "Section_Sort_Order",
            "Section_New_Page",
            "Organization_Name",
            "Organization_Path",
            "Site",
            "Site_Code",
            "Building_Name",
            "First_Name",
            "Last_Name",
        } ;

        /// <summary>
        /// Field mirrors all 77 entries in array order, and nothing ties the constants to the
        /// Fields literals.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            /// <summary>
            /// PhoneBookSectionGUID is paired here with the readable section columns listed after
            /// CiscoButtonGUID.
            /// </summary>
            public const string PhoneBookSectionGUID = "PhoneBookSectionGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Telephone_Number = "Telephone_Number";
            public const string Job_Title = "Job_Title";
            public const string Personnel = "Personnel";
            public const string Office_Symbol = "Office_Symbol";
            public const string BuildingGUID = "BuildingGUID";
            public const string Room = "Room";
            /// <summary>
            /// Sort_Order and Section_Sort_Order both exist on this class, whereas
            /// PhoneBookListingCompact has Section_Sort_Order and Listing_Sort_Order instead.
            /// </summary>
            public const string Sort_Order = "Sort_Order";
            public const string Keyword = "Keyword";
            public const string Publish_Listing = "Publish_Listing";
            public const string Print_Building_Number = "Print_Building_Number";
            public const string Print_Organization_Code = "Print_Organization_Code";
            /// <summary>
            /// The three Font_ columns and the layout columns through Trailing_Digit_Count keep
            /// their PhoneBookListing positions.
            /// </summary>
            public const string Font_Bold = "Font_Bold";
            public const string Font_Underline = "Font_Underline";
            public const string Font_Italic = "Font_Italic";
            public const string Indent_Level = "Indent_Level";
            public const string Blank_Lines_Above = "Blank_Lines_Above";
            public const string Trailing_Digit_Count = "Trailing_Digit_Count";
            public const string Civilian_Telephone_Number = "Civilian_Telephone_Number";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string DirectoryLineGUID = "DirectoryLineGUID";
            /// <summary>
            /// VersionStamp stays at index 24, as in PhoneBookListing.
            /// </summary>
            public const string VersionStamp = "VersionStamp";
            public const string StandardDirectoryGUID = "StandardDirectoryGUID";
            public const string MultipleListingGUID = "MultipleListingGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// Phone_Book_Miscellaneous runs 1 to 5, so no constant exists for a higher number.
            /// </summary>
            public const string Phone_Book_Miscellaneous_1 = "Phone_Book_Miscellaneous_1";
            public const string Phone_Book_Miscellaneous_2 = "Phone_Book_Miscellaneous_2";
            public const string Phone_Book_Miscellaneous_3 = "Phone_Book_Miscellaneous_3";
            public const string Phone_Book_Miscellaneous_4 = "Phone_Book_Miscellaneous_4";
            public const string Phone_Book_Miscellaneous_5 = "Phone_Book_Miscellaneous_5";
            public const string Phone_Book_Memo = "Phone_Book_Memo";
            /// <summary>
            /// Directory_Misc runs 1 to 10 and Set_Misc 1 to 20, the same ranges as in the other
            /// phone book classes.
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
            public const string Set_Misc_1 = "Set_Misc_1";
            public const string Set_Misc_2 = "Set_Misc_2";
            public const string Set_Misc_3 = "Set_Misc_3";
            public const string Set_Misc_4 = "Set_Misc_4";
            public const string Set_Misc_5 = "Set_Misc_5";
            public const string Set_Misc_6 = "Set_Misc_6";
            public const string Set_Misc_7 = "Set_Misc_7";
            public const string Set_Misc_8 = "Set_Misc_8";
            public const string Set_Misc_9 = "Set_Misc_9";
            public const string Set_Misc_10 = "Set_Misc_10";
            public const string Set_Misc_11 = "Set_Misc_11";
            public const string Set_Misc_12 = "Set_Misc_12";
            public const string Set_Misc_13 = "Set_Misc_13";
            public const string Set_Misc_14 = "Set_Misc_14";
            public const string Set_Misc_15 = "Set_Misc_15";
            public const string Set_Misc_16 = "Set_Misc_16";
            public const string Set_Misc_17 = "Set_Misc_17";
            public const string Set_Misc_18 = "Set_Misc_18";
            public const string Set_Misc_19 = "Set_Misc_19";
            public const string Set_Misc_20 = "Set_Misc_20";
            public const string AS5300PhoneGUID = "AS5300PhoneGUID";
            /// <summary>
            /// CiscoButtonGUID, at index 65, is the last name shared with PhoneBookListing.
            /// </summary>
            public const string CiscoButtonGUID = "CiscoButtonGUID";
            /// <summary>
            /// Phone_Book_Section_Code comes before Phone_Book_Section_Name here, the reverse of
            /// their order in PhoneBookListingCompact.
            /// </summary>
            public const string Phone_Book_Section_Code = "Phone_Book_Section_Code";
            public const string Phone_Book_Section_Name = "Phone_Book_Section_Name";
            public const string Section_Sort_Order = "Section_Sort_Order";
            /// <summary>
            /// Section_New_Page appears in this class only among the phone book classes.
            /// </summary>
            public const string Section_New_Page = "Section_New_Page";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// Organization_Path takes the place that Organization_Abbreviation holds in
            /// PhoneBookListingNotInSection.
            /// </summary>
            public const string Organization_Path = "Organization_Path";
            public const string Site = "Site";
            /// <summary>
            /// Site_Code sits beside Site and SiteGUID, as in PhoneBookListingNotInSection.
            /// </summary>
            public const string Site_Code = "Site_Code";
            public const string Building_Name = "Building_Name";
            public const string First_Name = "First_Name";
            /// <summary>
            /// Last_Name is the final entry, at index 76.
            /// </summary>
            public const string Last_Name = "Last_Name";
        }
    }
}
