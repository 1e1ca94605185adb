/*
 * Supplies the BillingReportConfigurationSection table name and column names through instance
 * methods, which lets the type serve as the SchemaName argument of InstanceTableQuery in
 * Query.GetHelper. Each column method returns the bare name, or the name prefixed by the table and
 * a dot when includeTableName is true. No quoting is added.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingReportConfigurationSection
{
	public class SchemaName
	{
		/// <summary>
		/// The table name here and the literal prefix inside each column method are separate
		/// strings and must be kept equal by hand.
		/// </summary>
		public string TableOrViewName()
		{
			return "BillingReportConfigurationSection";
		}
		/// <summary>
		/// FnGUID() gives "GUID", and FnGUID(true) gives "BillingReportConfigurationSection.GUID",
		/// the form needed when a join brings in another GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var ret = "GUID";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnReportConfigurationGUID(bool includeTableName = false)
		{
			var ret = "ReportConfigurationGUID";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnPosition(bool includeTableName = false)
		{
			var ret = "Position";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnElementType(bool includeTableName = false)
		{
			var ret = "Element_Type";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		/// <summary>
		/// Returns the column name Element_Data_Field rather than the property name
		/// ElementDataField. With the flag set, the result is
		/// "BillingReportConfigurationSection.Element_Data_Field".
		/// </summary>
		public string FnElementDataField(bool includeTableName = false)
		{
			var ret = "Element_Data_Field";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnText(bool includeTableName = false)
		{
			var ret = "Text";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnTextAndDataOutputOption(bool includeTableName = false)
		{
			var ret = "Text_And_Data_Output_Option";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnFontName(bool includeTableName = false)
		{
			var ret = "Font_Name";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnFontSize(bool includeTableName = false)
		{
			var ret = "Font_Size";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnFontStyle(bool includeTableName = false)
		{
			var ret = "Font_Style";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnBeginIncludeDate(bool includeTableName = false)
		{
			var ret = "Begin_Include_Date";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		public string FnEndIncludeDate(bool includeTableName = false)
		{
			var ret = "End_Include_Date";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
		/// <summary>
		/// Like GUID, Position and Text, this column name has no underscores, so it coincides with
		/// the property name.
		/// </summary>
		public string FnIncludeForBillingCycleGUID(bool includeTableName = false)
		{
			var ret = "IncludeForBillingCycleGUID";
			if(includeTableName)
			{
				ret = "BillingReportConfigurationSection."+ret;
			}
			return ret;
		}
	}
}
