/*
 * Names the ConfigurationPackageCategory table and its three columns, as an ordered array and as
 * matching named constants; its ordering column is spelled Sort_Order.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageCategory
	{
		public const string TableName = "ConfigurationPackageCategory";

		public static readonly string[] Fields = new string[] { "GUID", "Configuration_Package_Category", "Sort_Order" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Configuration_Package_Category = "Configuration_Package_Category";
			public const string Sort_Order = "Sort_Order";
		}
	}
}
