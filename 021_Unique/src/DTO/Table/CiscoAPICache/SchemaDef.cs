/*
 * Holds the cache table's name and column names as constants, and SchemaName turns each into a
 * column reference for query text, optionally prefixed with the table name.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CiscoAPICache
{
	public class SchemaDef
	{
		public const string TableOrViewName = "CiscoAPICache";

		public const string FdGUID = "GUID";
		/// <summary>
		/// Column names differ from property names here, such as Last_Sync_Time for LastSyncTime,
		/// so query text must use these constants rather than property names.
		/// </summary>
		public const string FdLastSyncTime = "Last_Sync_Time";
		public const string FdJSONObjectData = "JSONObjectData";
		public const string FdLastCompareTime = "Last_Compare_Time";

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
			// Prefixes the table name and a dot, so FnGUID(true) returns the table name followed
			// by ".GUID"; names are never quoted or bracketed.
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnLastSyncTime(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdLastSyncTime;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnJSONObjectData(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdJSONObjectData;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}
		public string FnLastCompareTime(bool includeTableName = false)
		{
			var nameBuilder = SchemaDef.FdLastCompareTime;
			if (includeTableName) nameBuilder = SchemaDef.TableOrViewName + "." + nameBuilder;
			return nameBuilder;
		}

		#endregion
	}
}
