/*
 * Names the ReportTemplateBandField table and columns. Only FieldName differs from its column,
 * "Field_Name", so FnFieldName(true) gives "ReportTemplateBandField.Field_Name".
 */
namespace Unique.DTO.Table.ReportTemplateBandField
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportTemplateBandField";		
		public const string FdGUID = "GUID";
		public const string FdReportTemplateBandGUID = "ReportTemplateBandGUID";
		public const string FdFieldName = "Field_Name";
		public const string FdPosition = "Position";
		public const string FdCaption = "Caption";
		public const string FdVisible = "Visible";
	}
}
