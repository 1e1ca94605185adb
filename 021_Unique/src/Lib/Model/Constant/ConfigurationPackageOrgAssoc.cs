/*
 * Names the ConfigurationPackageOrgAssoc table and its three columns, GUID, PackageGUID and
 * OrganizationGUID, as an ordered array and as matching named constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageOrgAssoc
	{
		public const string TableName = "ConfigurationPackageOrgAssoc";

		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "OrganizationGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string OrganizationGUID = "OrganizationGUID";
		}
	}
}
