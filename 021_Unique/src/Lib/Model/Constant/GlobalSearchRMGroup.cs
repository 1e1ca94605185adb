/*
 * Names the resource manager group search table and its five columns as string constants. Fields
 * lists them in declaration order, and nameof makes each value equal its identifier.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchRMGroup  {
        public const string TableName = "GlobalSearchRMGroup";

        public static readonly string[] Fields = new string[] {
            Field.GUID
            , Field.SolrCategory
            , Field.PrimarySearchField_Resource_Manager
            , Field.SecondarySearchField_Job_Title
            , Field.SecondarySearchField_ConsolidatedSubscribers
        };

        public static class Field {
            public const string GUID = nameof(GUID);
            public const string SolrCategory = nameof(SolrCategory);
            public const string PrimarySearchField_Resource_Manager = nameof(PrimarySearchField_Resource_Manager);
            public const string SecondarySearchField_Job_Title = nameof(SecondarySearchField_Job_Title);
            /// <summary>
            /// ConsolidatedSubscribers has no underscore between its words, and nameof keeps that
            /// spelling in the column string.
            /// </summary>
            public const string SecondarySearchField_ConsolidatedSubscribers = nameof(SecondarySearchField_ConsolidatedSubscribers);
        }
    }
}
