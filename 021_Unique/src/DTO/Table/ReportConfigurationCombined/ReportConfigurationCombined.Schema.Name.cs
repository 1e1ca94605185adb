

namespace Unique.DTO.Table.ReportConfigurationCombined
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportConfigurationCombined.GUID"; the prefix is a literal that
		/// must track TableOrViewName.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportConfigurationCombined." + result;
			}

			return result;
		}
		
		public string FnMasterReportConfigurationGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdMasterReportConfigurationGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportConfigurationCombined." + result;
			}

			return result;
		}
		
		public string FnSubReportConfigurationGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSubReportConfigurationGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportConfigurationCombined." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnSortOrder(true) gives "ReportConfigurationCombined.Sort_Order", which keeps it apart
		/// from ReportTemplateBand.Sort_Order in a join.
		/// </summary>
		public string FnSortOrder(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSortOrder;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportConfigurationCombined." + result;
			}

			return result;
		}
		
	}
}
