/*
 * Names the ConfigurationPackagesWithCategories table, plural unlike the class, and eight columns,
 * as an ordered array and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackagesWithCategory
	{
		public const string TableName = "ConfigurationPackagesWithCategories";

		/// <summary>
		/// Holds a subset of the ConfigurationPackage columns in a different order, plus SiteGUID
		/// and Configuration_Package_Category. Package_Name is Fields[3] here, not Fields[1].
		/// </summary>
		public static readonly string[] Fields = new string[] { "GUID", "PackageCategoryGUID", "Package_Action", "Package_Name", "Package_Type", "Is_Private", "SiteGUID", "Configuration_Package_Category" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageCategoryGUID = "PackageCategoryGUID";
			public const string Package_Action = "Package_Action";
			public const string Package_Name = "Package_Name";
			public const string Package_Type = "Package_Type";
			public const string Is_Private = "Is_Private";
			public const string SiteGUID = "SiteGUID";
			public const string Configuration_Package_Category = "Configuration_Package_Category";
		}
	}
}
