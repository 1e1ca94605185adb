/*
 * Holds the ConnectionGroupMultipleList view and column names as constants in SchemaDef.
 * SchemaName returns them through instance methods, either bare or prefixed with the view name for
 * use in query text, and each Fn method passes its SchemaDef constant to Qualify.
 */
namespace Unique.DTO.View.ConnectionGroupMultipleList
{
	public class SchemaDef
	{
		/// <summary>
		/// These are const, so other assemblies compile the literal in and must be rebuilt if a
		/// value changes.
		/// </summary>
		public const string TableOrViewName = "ConnectionGroupMultipleList";
		public const string FdGroupGUID = "GroupGUID";
		public const string FdPathGUID = "PathGUID";
		public const string FdMultipleGUID = "MultipleGUID";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdPathNumber = "Path_Number";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// Joins the view name and the field with a dot when asked, so Qualify("Path_Number", true)
		/// gives "ConnectionGroupMultipleList.Path_Number" and false returns the field unchanged.
		/// No quoting or brackets are added.
		/// </summary>
		private static string Qualify(string fieldName, bool includeTableName)
		{
			return includeTableName ? SchemaDef.TableOrViewName + "." + fieldName : fieldName;
		}

		public string FnGroupGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdGroupGUID, includeTableName); }
		public string FnPathGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdPathGUID, includeTableName); }
		public string FnMultipleGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdMultipleGUID, includeTableName); }
		public string FnTerminalGUID(bool includeTableName = false) { return Qualify(SchemaDef.FdTerminalGUID, includeTableName); }
		public string FnPathNumber(bool includeTableName = false) { return Qualify(SchemaDef.FdPathNumber, includeTableName); }
	}
}
