

namespace Unique.DTO.Table.ReportTemplateBand
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		/// <summary>
		/// Returns "ReportTemplateBand", the same constant the DTO's table attributes use.
		/// </summary>
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportTemplateBand.GUID". An unqualified GUID is ambiguous once
		/// this table is joined with any other table here, since each has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				// The prefix is a literal copy of TableOrViewName; a table rename must update it
				// in every method.
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnReportTemplateGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportTemplateGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnBandIndex(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdBandIndex;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnBandCaption(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdBandCaption;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnParentBandGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdParentBandGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnActionKey(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdActionKey;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnTableName returns the name of the Table_Name column, not a table name;
		/// FnTableName(true) gives "ReportTemplateBand.Table_Name".
		/// </summary>
		public string FnTableName(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdTableName;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnSearchText(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSearchText;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		/// <summary>
		/// Sort_Order also exists in ReportConfigurationCombined, so a join of the two needs
		/// FnSortOrder(true).
		/// </summary>
		public string FnSortOrder(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSortOrder;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		public string FnSearchByChildBand(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdSearchByChildBand;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
		/// <summary>
		/// Names come back without brackets or quotes; callers add them if their SQL needs them.
		/// </summary>
		public string FnInitialLoadModel(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdInitialLoadModel;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBand." + result;
			}

			return result;
		}
		
	}
}
