/*
 * Exposes the ConnectionGroupPathRange view name and its three column names as constants.
 * SchemaName returns each one bare or prefixed by the view name through Qualify.
 */
namespace Unique.DTO.View.ConnectionGroupPathRange
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ConnectionGroupPathRange";
		public const string FdGUID = "GUID";
		public const string FdStartPath = "Start_Path";
		public const string FdEndPath = "End_Path";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		private static string Qualify(string fieldName, bool includeTableName)
		{
			// For example, FnStartPath(true) yields "ConnectionGroupPathRange.Start_Path", and
			// with the default false it yields "Start_Path".
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		public string FnGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdGUID, includeTableName); }
		public string FnStartPath(bool includeTableName = false) { return Qualify(SchemaDef.FdStartPath, includeTableName); }
		public string FnEndPath(bool includeTableName = false) { return Qualify(SchemaDef.FdEndPath, includeTableName); }
	}
}
