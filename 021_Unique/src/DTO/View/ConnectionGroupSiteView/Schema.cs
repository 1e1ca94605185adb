/*
 * Gives the ConnectionGroupSiteView view name and its four column names as constants in SchemaDef.
 * SchemaName returns each through Qualify, bare by default or prefixed with the view name and a
 * dot.
 */
namespace Unique.DTO.View.ConnectionGroupSiteView
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectionGroupSiteView";
		public const string FdGUID = "GUID";
		public const string FdConnectionName = "Connection_Name";
		public const string FdSite = "Site";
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
			// With includeTableName true, FnSite returns "ConnectionGroupSiteView.Site", and with
			// false it returns "Site". The prefix is the SchemaDef view name, not any alias a
			// query may give the view.
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		public string FnGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdGUID, includeTableName); }
		public string FnConnectionName(bool includeTableName = false) { return Qualify(SchemaDef.FdConnectionName, includeTableName); }
		public string FnSite(bool includeTableName = false) { return Qualify(SchemaDef.FdSite, includeTableName); }
		public string FnSiteGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdSiteGUID, includeTableName); }
	}
}
