/*
 * Names the GlobalSearchSite table and its columns; Fields and the Field constants list the same
 * strings in the same order, and SecondarySearchField_Site_Description is the only text column
 * after the primary one.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchSite {
		public const string TableName = "GlobalSearchSite";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"SiteGUID",
			"PrimarySearchField_Site",
			"SecondarySearchField_Site_Description"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string SiteGUID = "SiteGUID";
			public const string PrimarySearchField_Site = "PrimarySearchField_Site";
			public const string SecondarySearchField_Site_Description = "SecondarySearchField_Site_Description";
		}
	}
}
