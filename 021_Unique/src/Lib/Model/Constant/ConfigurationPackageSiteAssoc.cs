/*
 * Names the ConfigurationPackageSiteAssoc table and its three columns, GUID, PackageGUID and
 * SiteGUID, as an ordered array and as matching constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageSiteAssoc
	{
		public const string TableName = "ConfigurationPackageSiteAssoc";

		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "SiteGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string SiteGUID = "SiteGUID";
		}
	}
}
