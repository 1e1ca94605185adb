/*
 * Names the building search table and its 14 columns as string constants. Fields gathers each
 * nested Field constant once, in declaration order, and nameof makes each constant's value equal
 * its identifier. The list opens with GUID and SolrCategory, then two GUID-suffixed columns, then
 * the one PrimarySearchField_ column ahead of the SecondarySearchField_ ones.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchBuilding  {
        /// <summary>
        /// The literal equals the class name but is not linked to it by nameof, so renaming the
        /// class leaves the table name as it is.
        /// </summary>
        public const string TableName = "GlobalSearchBuilding";

        /// <summary>
        /// Reordering entries here changes the column order seen by anything that iterates Fields,
        /// while the Field constants themselves stay the same.
        /// </summary>
        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.SiteGUID
            , Field.BuildingTypeGUID
            , Field.PrimarySearchField_Building_Name
            , Field.SecondarySearchField_Directory_Building_Name
            , Field.SecondarySearchField_Description
            , Field.SecondarySearchField_Building_Misc_1
            , Field.SecondarySearchField_Building_Misc_2
            , Field.SecondarySearchField_Building_Misc_3
            , Field.SecondarySearchField_Building_Misc_4
            , Field.SecondarySearchField_Building_Misc_5
            , Field.SecondarySearchField_Site
            , Field.SecondarySearchField_Building_Type
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string SiteGUID = nameof(SiteGUID);
            public const string BuildingTypeGUID = nameof(BuildingTypeGUID);
            public const string PrimarySearchField_Building_Name = nameof(PrimarySearchField_Building_Name);
            public const string SecondarySearchField_Directory_Building_Name = nameof(SecondarySearchField_Directory_Building_Name);
            public const string SecondarySearchField_Description = nameof(SecondarySearchField_Description);
            /// <summary>
            /// Building_Misc_1 to Building_Misc_5 run without a gap and appear in Fields in that
            /// numeric order, at indexes 7 to 11.
            /// </summary>
            public const string SecondarySearchField_Building_Misc_1 = nameof(SecondarySearchField_Building_Misc_1);
            public const string SecondarySearchField_Building_Misc_2 = nameof(SecondarySearchField_Building_Misc_2);
            public const string SecondarySearchField_Building_Misc_3 = nameof(SecondarySearchField_Building_Misc_3);
            public const string SecondarySearchField_Building_Misc_4 = nameof(SecondarySearchField_Building_Misc_4);
            public const string SecondarySearchField_Building_Misc_5 = nameof(SecondarySearchField_Building_Misc_5);
            public const string SecondarySearchField_Site = nameof(SecondarySearchField_Site);
            public const string SecondarySearchField_Building_Type = nameof(SecondarySearchField_Building_Type);
        }
    }
}
