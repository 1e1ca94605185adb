/*
 * Returns the table name and each column name of BillingReportConfigurationHeaderRow through
 * instance methods. Each column name can optionally be qualified by the table name, for queries
 * that join tables. Every column method follows one pattern: it starts from the bare column name
 * and, when asked, prefixes the table name and a dot. No quoting or bracketing is added, so the
 * result goes into SQL as it stands.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "BillingReportConfigurationHeaderRow";
		}
		/// <summary>
		/// Returns "GUID" by default. With includeTableName true it returns
		/// "BillingReportConfigurationHeaderRow.GUID", which keeps the key column unambiguous when
		/// another joined table also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var ret = "GUID";
			if(includeTableName)
			{
				// The prefix is a literal rather than a call to TableOrViewName, so renaming the
				// table means changing it here and in every method below.
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnReportConfigurationGUID(bool includeTableName = false)
		{
			var ret = "ReportConfigurationGUID";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnPosition(bool includeTableName = false)
		{
			var ret = "Position";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnElementType(bool includeTableName = false)
		{
			// Returns the underscored column name, not the property name ElementType; for example,
			// FnElementType(true) gives "BillingReportConfigurationHeaderRow.Element_Type".
			var ret = "Element_Type";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnElementDataField(bool includeTableName = false)
		{
			var ret = "Element_Data_Field";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnText(bool includeTableName = false)
		{
			var ret = "Text";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnTextAndDataOutputOption(bool includeTableName = false)
		{
			var ret = "Text_And_Data_Output_Option";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnFontName(bool includeTableName = false)
		{
			var ret = "Font_Name";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnFontSize(bool includeTableName = false)
		{
			var ret = "Font_Size";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnFontStyle(bool includeTableName = false)
		{
			var ret = "Font_Style";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnBeginIncludeDate(bool includeTableName = false)
		{
			var ret = "Begin_Include_Date";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnEndIncludeDate(bool includeTableName = false)
		{
			var ret = "End_Include_Date";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
		public string FnIncludeForBillingCycleGUID(bool includeTableName = false)
		{
			var ret = "IncludeForBillingCycleGUID";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationHeaderRow."+ret;
			}
			return ret;
		}
	}
}
