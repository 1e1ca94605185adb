/*
 * Names the phone book search table and its 18 columns as string constants. Fields holds each
 * nested Field constant once, in declaration order, and each value equals its identifier through
 * nameof. GUID and SolrCategory come first, then four GUID-suffixed columns, then the one
 * PrimarySearchField_ column, then the SecondarySearchField_ columns.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchPhoneBook  {
        /// <summary>
        /// Equal to the class name but written as a literal, so it does not follow a rename of the
        /// class.
        /// </summary>
        public const string TableName = "GlobalSearchPhoneBook";

        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.SiteGUID
            , Field.PhoneBookSectionGUID
            , Field.OrganizationGUID
            , Field.BuildingGUID
            , Field.PrimarySearchField_Telephone_Number
            , Field.SecondarySearchField_Job_Title
            , Field.SecondarySearchField_Personnel
            , Field.SecondarySearchField_Office_Symbol
            , Field.SecondarySearchField_Room
            , Field.SecondarySearchField_Keyword
            , Field.SecondarySearchField_Civilian_Telephone_Number
            , Field.SecondarySearchField_Contact_Phone_Number
            , Field.SecondarySearchField_Section_Name
            , Field.SecondarySearchField_Organization_Name
            , Field.SecondarySearchField_Building_Name
            , Field.SecondarySearchField_Site
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string SiteGUID = nameof(SiteGUID);
            public const string PhoneBookSectionGUID = nameof(PhoneBookSectionGUID);
            public const string OrganizationGUID = nameof(OrganizationGUID);
            public const string BuildingGUID = nameof(BuildingGUID);
            /// <summary>
            /// The primary column, at index 6 after the four GUID-suffixed columns. It has the same
            /// identifier, and so the same string, as the primary column in GlobalSearchCellPhone.
            /// </summary>
            public const string PrimarySearchField_Telephone_Number = nameof(PrimarySearchField_Telephone_Number);
            public const string SecondarySearchField_Job_Title = nameof(SecondarySearchField_Job_Title);
            public const string SecondarySearchField_Personnel = nameof(SecondarySearchField_Personnel);
            public const string SecondarySearchField_Office_Symbol = nameof(SecondarySearchField_Office_Symbol);
            public const string SecondarySearchField_Room = nameof(SecondarySearchField_Room);
            public const string SecondarySearchField_Keyword = nameof(SecondarySearchField_Keyword);
            public const string SecondarySearchField_Civilian_Telephone_Number = nameof(SecondarySearchField_Civilian_Telephone_Number);
            public const string SecondarySearchField_Contact_Phone_Number = nameof(SecondarySearchField_Contact_Phone_Number);
            public const string SecondarySearchField_Section_Name = nameof(SecondarySearchField_Section_Name);
            public const string SecondarySearchField_Organization_Name = nameof(SecondarySearchField_Organization_Name);
            public const string SecondarySearchField_Building_Name = nameof(SecondarySearchField_Building_Name);
            /// <summary>
            /// Last constant and last entry of Fields, at index 17.
            /// </summary>
            public const string SecondarySearchField_Site = nameof(SecondarySearchField_Site);
        }
    }
}
