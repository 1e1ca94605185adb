/*
 * Holds the CustomReportTemplateRow table name and its column names as compile-time constants, so
 * they can serve wherever a constant expression is required, such as attribute arguments or switch
 * cases.
 */
namespace Unique.DTO.Table.CustomReportTemplateRow {

	public class SchemaDef {
		public const string TableOrViewName = "CustomReportTemplateRow";
		public const string FdGUID = "GUID";
		public const string FdCustomReportTemplateGUID = "CustomReportTemplateGUID";
		public const string FdRowIndex = "Row_Index";
		public const string FdRowHeight = "Row_Height";
		public const string FdKeepWithPreviousRow = "Keep_With_Previous_Row";
		public const string FdIncludeOnFirstPageOnly = "Include_On_First_Page_Only";
		public const string FdIncludeOnLastPageOnly = "Include_On_Last_Page_Only";
		public const string FdAllowAutomaticShrinking = "Allow_Automatic_Shrinking";
		public const string FdSkipIfNoData = "Skip_If_No_Data";
	}

}
