/*
 * Holds the table name and each column name of BillingReportConfigurationHeaderRow as compile-time
 * constants. Callers can build SQL or use switch labels from names that match the row class's
 * column attributes.
 */
namespace Unique.DTO.Table.BillingReportConfigurationHeaderRow
{
	public class SchemaDef
	{
		public const string TableOrViewName = "BillingReportConfigurationHeaderRow";
		public const string FdGUID = "GUID";
		public const string FdReportConfigurationGUID = "ReportConfigurationGUID";
		public const string FdPosition = "Position";
		/// <summary>
		/// Column names keep their underscores, as in Element_Type, while the matching properties
		/// do not.
		/// </summary>
		public const string FdElementType = "Element_Type";
		public const string FdElementDataField = "Element_Data_Field";
		public const string FdText = "Text";
		public const string FdTextAndDataOutputOption = "Text_And_Data_Output_Option";
		public const string FdFontName = "Font_Name";
		public const string FdFontSize = "Font_Size";
		public const string FdFontStyle = "Font_Style";
		public const string FdBeginIncludeDate = "Begin_Include_Date";
		public const string FdEndIncludeDate = "End_Include_Date";
		public const string FdIncludeForBillingCycleGUID = "IncludeForBillingCycleGUID";
	}
}
