/*
 * Names the PhoneBookListingCompact source and its 62 columns. Compared with PhoneBookListing it
 * drops the print, font and layout columns, Sort_Order, DirectoryLineGUID, VersionStamp,
 * StandardDirectoryGUID, MultipleListingGUID, AS5300PhoneGUID and CiscoButtonGUID. It adds
 * readable organization, site and building names plus section, sort and person columns. Its order
 * differs too, with the six GUID columns first.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookListingCompact
    {
        /// <summary>
        /// TableName is const, so callers hold a compiled copy of this text.
        /// </summary>
        public const string TableName = "PhoneBookListingCompact";
        /// <summary>
        /// The order differs from PhoneBookListing, so an index valid in one array names another
        /// column in the other; index 4, for example, is SubscriberGUID here and Telephone_Number
        /// there.
        /// </summary>
        public static readonly string[]Fields = new string[]
        {
            "GUID",
            "SiteGUID",
            "OrganizationGUID",
            "BuildingGUID",
            "SubscriberGUID",
            "PhoneBookSectionGUID",
            "Telephone_Number",
            "Organization_Name",
            "Organization_Path",
            "Site",
            "Building_Name",
            "Job_Title",
            "Personnel",
            "Office_Symbol",
            "Room",
            "Keyword",
            "Publish_Listing",
            "Civilian_Telephone_Number",
            "Contact_Phone_Number",
            "Phone_Book_Miscellaneous_1",
            "Phone_Book_Miscellaneous_2",
            "Phone_Book_Miscellaneous_3",
            "Phone_Book_Miscellaneous_4",
            "Phone_Book_Miscellaneous_5",
            "Phone_Book_Memo",
            "Phone_Book_Section_Name",
            "Phone_Book_Section_Code",
            "Section_Sort_Order",
            "Listing_Sort_Order",
            "First_Name",
            "Last_Name",
            "Frequent_Search_Tag_Title",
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
        } ;

        /// <summary>
        /// Field mirrors all 62 entries in array order, and nothing checks the two lists against
        /// each other.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// PhoneBookSectionGUID is the sixth and last GUID column here; the section name and
            /// code follow later as readable columns.
            /// </summary>
            public const string PhoneBookSectionGUID = "PhoneBookSectionGUID";
            public const string Telephone_Number = "Telephone_Number";
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// Organization_Path appears here and in PhoneBookListingView but not in
            /// PhoneBookListingNotInSection, which has Organization_Abbreviation in its place.
            /// </summary>
            public const string Organization_Path = "Organization_Path";
            public const string Site = "Site";
            public const string Building_Name = "Building_Name";
            public const string Job_Title = "Job_Title";
            public const string Personnel = "Personnel";
            public const string Office_Symbol = "Office_Symbol";
            public const string Room = "Room";
            public const string Keyword = "Keyword";
            /// <summary>
            /// Publish_Listing is kept, though the print and font columns that follow it in
            /// PhoneBookListing are not.
            /// </summary>
            public const string Publish_Listing = "Publish_Listing";
            public const string Civilian_Telephone_Number = "Civilian_Telephone_Number";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            /// <summary>
            /// The numbered groups keep PhoneBookListing's ranges: Phone_Book_Miscellaneous 1 to 5,
            /// Directory_Misc 1 to 10 and Set_Misc 1 to 20.
            /// </summary>
            public const string Phone_Book_Miscellaneous_1 = "Phone_Book_Miscellaneous_1";
            public const string Phone_Book_Miscellaneous_2 = "Phone_Book_Miscellaneous_2";
            public const string Phone_Book_Miscellaneous_3 = "Phone_Book_Miscellaneous_3";
            public const string Phone_Book_Miscellaneous_4 = "Phone_Book_Miscellaneous_4";
            public const string Phone_Book_Miscellaneous_5 = "Phone_Book_Miscellaneous_5";
            public const string Phone_Book_Memo = "Phone_Book_Memo";
            /// <summary>
            /// Phone_Book_Section_Name comes before Phone_Book_Section_Code here, the reverse of
            /// their order in PhoneBookListingView.
            /// </summary>
            public const string Phone_Book_Section_Name = "Phone_Book_Section_Name";
            public const string Phone_Book_Section_Code = "Phone_Book_Section_Code";
            /// <summary>
            /// Section_Sort_Order and Listing_Sort_Order are the two sort columns.
            /// PhoneBookListing's single Sort_Order is not listed, so this Field class has no
            /// Sort_Order constant.
            /// </summary>
            public const string Section_Sort_Order = "Section_Sort_Order";
            public const string Listing_Sort_Order = "Listing_Sort_Order";
            /// <summary>
            /// First_Name and Last_Name share their text with the last two names of the two larger
            /// phone book classes.
            /// </summary>
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            /// <summary>
            /// Frequent_Search_Tag_Title appears in this class only among the phone book classes.
            /// </summary>
            public const string Frequent_Search_Tag_Title = "Frequent_Search_Tag_Title";
            /// <summary>
            /// Directory_Misc_1 starts the ten Directory_Misc columns, which here come after the
            /// person and section columns instead of straight after Phone_Book_Memo.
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
            /// <summary>
            /// Set_Misc_20 is the last entry; unlike PhoneBookListing, no AS5300PhoneGUID or
            /// CiscoButtonGUID follows it.
            /// </summary>
            public const string Set_Misc_20 = "Set_Misc_20";
        }
    }
}
