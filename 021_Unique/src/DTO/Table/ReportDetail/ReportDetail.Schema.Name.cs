

namespace Unique.DTO.Table.ReportDetail
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportDetail.GUID"; qualify it when ReportDetail is joined with
		/// ReportDetailTables, as both have a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				// Literal prefix; it must stay equal to TableOrViewName here and in each method
				// below.
				result = "ReportDetail." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnReportName(true) gives "ReportDetail.ReportName", while ReportTemplate uses
		/// Report_Name for its column.
		/// </summary>
		public string FnReportName(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportName;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetail." + result;
			}

			return result;
		}
		
		public string FnSqlBody(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSqlBody;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetail." + result;
			}

			return result;
		}
		
		public string FnSqlSelect(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSqlSelect;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetail." + result;
			}

			return result;
		}
		
		public string FnColumnDefs(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdColumnDefs;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportDetail." + result;
			}

			return result;
		}
		
	}
}
