/*
 * Names the GlobalSearchSupervisingManager table and its columns, in an ordered Fields array and
 * in matching Field constants. It carries SubscriberGUID beside SiteGUID, and after the primary
 * name column its name columns run Last, First, Middle; the same name strings appear in
 * GlobalSearchSubscriber.
 */
namespace Unique.Lib.Model.Constant {
	public static class GlobalSearchSupervisingManager {
		public const string TableName = "GlobalSearchSupervisingManager";
		public static readonly string[] Fields = new string[] {
			"GUID",
			"SolrCategory",
			"SiteGUID",
			"SubscriberGUID",
			"PrimarySearchField_Supervising_Manager_Name",
			"SecondarySearchField_Last_Name",
			"SecondarySearchField_First_Name",
			"SecondarySearchField_Middle_Name"
		};

		public static class Field {
			public const string GUID = "GUID";
			public const string SolrCategory = "SolrCategory";
			public const string SiteGUID = "SiteGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string PrimarySearchField_Supervising_Manager_Name = "PrimarySearchField_Supervising_Manager_Name";
			public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
			public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
			public const string SecondarySearchField_Middle_Name = "SecondarySearchField_Middle_Name";
		}
	}
}
