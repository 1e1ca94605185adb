/*
 * Provides the ConnectionGroupUnionSite view name and column names as constants. SchemaName builds
 * column references from them, optionally qualified with the view name.
 */
namespace Unique.DTO.View.ConnectionGroupUnionSite
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectionGroupUnionSite";
		public const string FdGUID = "GUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdSiteGUID = "SiteGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		private static string Qualify(string fieldName, bool includeTableName)
		{
			// For example, FnConnectionName(true) gives
			// "ConnectionGroupUnionSite.Connection_Name", and the default false gives
			// "Connection_Name".
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		public string FnGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdGUID, includeTableName); }
		public string FnConnectionName(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectionName, includeTableName); }
		public string FnSiteGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdSiteGUID, includeTableName); }
	}
}
