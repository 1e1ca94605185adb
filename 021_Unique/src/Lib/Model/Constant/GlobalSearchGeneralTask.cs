/*
 * Names the general task search table and its three columns. Fields lists GUID, SolrCategory and
 * the one PrimarySearchField_ column, in that order. Each value equals its identifier through
 * nameof.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchGeneralTask  {
        public const string TableName = "GlobalSearchGeneralTask";

        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.PrimarySearchField_Task_Name
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string PrimarySearchField_Task_Name = nameof(PrimarySearchField_Task_Name);
        }
    }
}
