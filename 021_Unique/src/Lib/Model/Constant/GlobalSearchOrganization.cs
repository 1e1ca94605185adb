/*
 * Names the organization search table and its 17 columns as string constants. Fields lists each
 * nested Field constant once, in declaration order, and nameof makes each value equal its
 * identifier. After GUID and SolrCategory come three reference columns, TCOGuid,
 * CommandingOfficerGUID and ResourceManagerGUID. Then come one PrimarySearchField_ column and the
 * SecondarySearchField_ columns.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchOrganization  {
        /// <summary>
        /// A literal equal to the class name, not tied to it. As a const, it is compiled into
        /// callers.
        /// </summary>
        public const string TableName = "GlobalSearchOrganization";

        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.TCOGuid
            , Field.CommandingOfficerGUID
            , Field.ResourceManagerGUID
            , Field.PrimarySearchField_Organization_Name
            , Field.SecondarySearchField_Abbreviation
            , Field.SecondarySearchField_Organization_Path
            , Field.SecondarySearchField_Code
            , Field.SecondarySearchField_Org_Misc_1
            , Field.SecondarySearchField_Org_Misc_2
            , Field.SecondarySearchField_Org_Misc_3
            , Field.SecondarySearchField_Org_Misc_4
            , Field.SecondarySearchField_Org_Misc_5
            , Field.SecondarySearchField_Telephone_Control_Officer_Group
            , Field.SecondarySearchField_Commanding_Officer
            , Field.SecondarySearchField_Resource_Manager
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            /// <summary>
            /// Keeps the mixed-case Guid spelling, so its string is TCOGuid, identical to the
            /// TCOGuid constant in GlobalSearchCircuit.
            /// </summary>
            public const string TCOGuid = nameof(TCOGuid);
            public const string CommandingOfficerGUID = nameof(CommandingOfficerGUID);
            public const string ResourceManagerGUID = nameof(ResourceManagerGUID);
            public const string PrimarySearchField_Organization_Name = nameof(PrimarySearchField_Organization_Name);
            public const string SecondarySearchField_Abbreviation = nameof(SecondarySearchField_Abbreviation);
            public const string SecondarySearchField_Organization_Path = nameof(SecondarySearchField_Organization_Path);
            public const string SecondarySearchField_Code = nameof(SecondarySearchField_Code);
            /// <summary>
            /// Org_Misc_1 to Org_Misc_5 run without a gap at indexes 9 to 13 of Fields, followed by
            /// the three officer and manager name columns.
            /// </summary>
            public const string SecondarySearchField_Org_Misc_1 = nameof(SecondarySearchField_Org_Misc_1);
            public const string SecondarySearchField_Org_Misc_2 = nameof(SecondarySearchField_Org_Misc_2);
            public const string SecondarySearchField_Org_Misc_3 = nameof(SecondarySearchField_Org_Misc_3);
            public const string SecondarySearchField_Org_Misc_4 = nameof(SecondarySearchField_Org_Misc_4);
            public const string SecondarySearchField_Org_Misc_5 = nameof(SecondarySearchField_Org_Misc_5);
            public const string SecondarySearchField_Telephone_Control_Officer_Group = nameof(SecondarySearchField_Telephone_Control_Officer_Group);
            public const string SecondarySearchField_Commanding_Officer = nameof(SecondarySearchField_Commanding_Officer);
            public const string SecondarySearchField_Resource_Manager = nameof(SecondarySearchField_Resource_Manager);
        }
    }
}
