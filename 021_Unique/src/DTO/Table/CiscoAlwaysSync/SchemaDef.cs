/*
 * Holds the table and column names as constants, and SchemaName turns each into a column reference
 * for query text, optionally qualified with the table name.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoAlwaysSync
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoAlwaysSync";

		public const string FdGUID = "GUID";
		/// <summary>
		/// Unlike several other tables in this set, these column names match their property names
		/// exactly.
		/// </summary>
		public const string FdSwitchGuid = "SwitchGuid";
		public const string FdCucmGuid = "CucmGuid";
		public const string FdDeleteOnSyncSuccess = "DeleteOnSyncSuccess";

	}
	public class SchemaName
	{
		#region PrivateVar
		#endregion

		#region Method

		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		public string FnGUID(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdGUID;
			// When includeTableName is true the table name and a dot are prepended, so
			// FnGUID(true) returns the table name followed by ".GUID"; false returns the bare
			// column.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnSwitchGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdSwitchGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnCucmGuid(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdCucmGuid;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnDeleteOnSyncSuccess(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdDeleteOnSyncSuccess;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
