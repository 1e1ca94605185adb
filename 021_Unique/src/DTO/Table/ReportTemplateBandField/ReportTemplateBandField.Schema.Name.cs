

namespace Unique.DTO.Table.ReportTemplateBandField
{
	// This class provides dynamic schema names to use with various queries

	public class SchemaName
	{		
		public string TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}
		
		/// <summary>
		/// FnGUID(true) returns "ReportTemplateBandField.GUID". Qualifying matters in joins, since
		/// every table here has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
		/// <summary>
		/// The table prefix in each method below is a literal copy of TableOrViewName; a rename
		/// must update every one.
		/// </summary>
		public string FnReportTemplateBandGUID(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdReportTemplateBandGUID;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
		/// <summary>
		/// FnFieldName() returns "Field_Name" and FnFieldName(true) returns
		/// "ReportTemplateBandField.Field_Name", both unquoted.
		/// </summary>
		public string FnFieldName(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdFieldName;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
		public string FnPosition(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdPosition;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
		public string FnCaption(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdCaption;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
		public string FnVisible(bool includeTableName = false) 
		{ 
			string result = SchemaDef.FdVisible;

			if (includeTableName)	// in some situations we might need the field name to be fully qualified
			{
				result = "ReportTemplateBandField." + result;
			}

			return result;
		}
		
	}
}
