/*
 * Names the ConfigurationPackageSetAssoc table and its three columns, GUID, PackageGUID and
 * SetTemplateGUID, as an ordered array and as matching constants.
 */
namespace Unique.Lib.Model.Constant
{
	public static class ConfigurationPackageSetAssoc
	{
		public const string TableName = "ConfigurationPackageSetAssoc";

		public static readonly string[] Fields = new string[] { "GUID", "PackageGUID", "SetTemplateGUID" };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string PackageGUID = "PackageGUID";
			public const string SetTemplateGUID = "SetTemplateGUID";
		}
	}
}
