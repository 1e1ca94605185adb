/*
 * Gives the names used for phone book search criteria: the table name, the 55 field names in a
 * fixed order, and a nested Field class whose constants repeat those same strings one by one. The
 * array suits code that walks every field in sequence, while the constants let a caller name a
 * single field. Both carry identical text, so a lookup by either form finds the same name.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookSearchCriterium
    {
        /// <summary>
        /// The string is plural, PhoneBookSearchCriteria, while the class name is singular. Code
        /// that needs the table name must read this constant rather than build the name from the
        /// class name.
        /// </summary>
        public const string TableName = "PhoneBookSearchCriteria";

        /// <summary>
        /// Static readonly fixes only the reference: the array object is shared by every reader, so
        /// writing into an element changes the name for all of them. Its order follows Field
        /// exactly, from GUID at index 0 to Frequent_Search_Tag at index 54, so Fields.Length is
        /// 55.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "GUID",
                             "Search_All",
                             "SiteGUID",
                             "PhoneBookSectionGUID",
                             "Phone_Book_Section_Text",
                             "OrganizationGUID",
                             "Organization_Text",
                             "Telephone_Number",
                             "Personnel",
                             "Job_Title",
                             "Office_Symbol",
                             "BuildingGUID",
                             "Room",
                             "Keyword",
                             "Publish_Listing",
                             "Civilian_Telephone_Number",
                             "Contact_Phone_Number",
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
                             "Frequent_Search_Tag"   
        };

        /// <summary>
        /// Each constant is a const, so its text is copied into every calling assembly when that
        /// assembly is compiled. After a value changes here, code in other assemblies keeps the old
        /// string until it is rebuilt.
        /// </summary>
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Search_All = "Search_All";
            public const string SiteGUID = "SiteGUID";
            /// <summary>
            /// Section and organization each have a GUID field and a separate _Text field, whereas
            /// building has only BuildingGUID. Each of these is its own entry in Fields.
            /// </summary>
            public const string PhoneBookSectionGUID = "PhoneBookSectionGUID";
            public const string Phone_Book_Section_Text = "Phone_Book_Section_Text";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Organization_Text = "Organization_Text";
            public const string Telephone_Number = "Telephone_Number";
            public const string Personnel = "Personnel";
            public const string Job_Title = "Job_Title";
            public const string Office_Symbol = "Office_Symbol";
            public const string BuildingGUID = "BuildingGUID";
            public const string Room = "Room";
            public const string Keyword = "Keyword";
            public const string Publish_Listing = "Publish_Listing";
            /// <summary>
            /// Telephone_Number, Civilian_Telephone_Number and Contact_Phone_Number are three
            /// distinct field names, at indices 7, 15 and 16 in Fields.
            /// </summary>
            public const string Civilian_Telephone_Number = "Civilian_Telephone_Number";
            public const string Contact_Phone_Number = "Contact_Phone_Number";
            public const string SubscriberGUID = "SubscriberGUID";
            /// <summary>
            /// Five Phone_Book_Miscellaneous slots come first, then Phone_Book_Memo, then ten
            /// Directory_Misc and twenty Set_Misc slots. Each numbered run is contiguous, so
            /// Phone_Book_Miscellaneous_1 sits at index 18 in Fields, Directory_Misc_1 at 24 and
            /// Set_Misc_1 at 34.
            /// </summary>
            public const string Phone_Book_Miscellaneous_1 = "Phone_Book_Miscellaneous_1";
            public const string Phone_Book_Miscellaneous_2 = "Phone_Book_Miscellaneous_2";
            public const string Phone_Book_Miscellaneous_3 = "Phone_Book_Miscellaneous_3";
            public const string Phone_Book_Miscellaneous_4 = "Phone_Book_Miscellaneous_4";
            public const string Phone_Book_Miscellaneous_5 = "Phone_Book_Miscellaneous_5";
            public const string Phone_Book_Memo = "Phone_Book_Memo";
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
            /// <summary>
            /// Frequent_Search_Tag is last in Fields at index 54. A new field appended here must
            /// also go at the end of the array to keep the two lists in the same order.
            /// </summary>
            public const string Frequent_Search_Tag = "Frequent_Search_Tag";
        }
    }

}
