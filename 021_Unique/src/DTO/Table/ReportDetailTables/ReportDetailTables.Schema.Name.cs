

namespace Unique.DTO.Table.ReportDetailTables
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportDetailTables.GUID"; the prefix is a literal and must track
		/// TableOrViewName.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetailTables." + result;
			}

			return result;
		}
		
		public string FnReportDetailGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportDetailGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetailTables." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnTable() returns "Table" and FnTable(true) returns "ReportDetailTables.Table"; neither
		/// is bracketed or quoted, so callers add delimiters themselves where needed.
		/// </summary>
		public string FnTable(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdTable;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetailTables." + result;
			}

			return result;
		}
		
		public string FnDisplayName(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdDisplayName;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetailTables." + result;
			}

			return result;
		}
		
	}
}
