/*
 * Names the profile search table and its four columns as string constants. Fields lists GUID,
 * SolrCategory, the primary profile-name column and the description column, in declaration order,
 * and each value equals its identifier through nameof.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchProfile  {
        public const string TableName = "GlobalSearchProfile";

        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.PrimarySearchField_Profile_Name
            , Field.SecondarySearchField_Description
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string PrimarySearchField_Profile_Name = nameof(PrimarySearchField_Profile_Name);
            public const string SecondarySearchField_Description = nameof(SecondarySearchField_Description);
        }
    }
}
