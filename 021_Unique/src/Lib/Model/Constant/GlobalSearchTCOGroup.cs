/*
 * Names the GlobalSearchTCOGroup table and its five columns, in Fields and in the Field constants.
 * Unlike most GlobalSearch tables here, it has no SiteGUID column, so a filter on site has no
 * column to use.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchTCOGroup {
		public const string TableName = "GlobalSearchTCOGroup";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"PrimarySearchField_Telephone_Control_Officer_Group",
			"SecondarySearchField_Job_Title",
			"SecondarySearchField_ConsolidatedSubscribers"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string PrimarySearchField_Telephone_Control_Officer_Group = "PrimarySearchField_Telephone_Control_Officer_Group";
			public const string SecondarySearchField_Job_Title = "SecondarySearchField_Job_Title";
			public const string SecondarySearchField_ConsolidatedSubscribers = "SecondarySearchField_ConsolidatedSubscribers";
		}
	}
}
