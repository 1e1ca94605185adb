

namespace Unique.DTO.Table.ReportTemplate
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportTemplate.GUID"; qualify it whenever the query joins another
		/// table, since GUID is a column in each table here.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				// Literal prefix; it must stay equal to TableOrViewName, here and in every method
				// below.
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnReportName(true) gives "ReportTemplate.Report_Name". ReportDetail's column is
		/// ReportName with no underscore, so the two names are not interchangeable.
		/// </summary>
		public string FnReportName(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportName;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		public string FnHeadingText(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdHeadingText;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		public string FnPrimaryActionKey(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdPrimaryActionKey;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		public string FnMenuKey(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdMenuKey;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		public string FnViewKey(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdViewKey;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
		public string FnReportType(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportType;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplate." + result;
			}

			return result;
		}
		
	}
}
