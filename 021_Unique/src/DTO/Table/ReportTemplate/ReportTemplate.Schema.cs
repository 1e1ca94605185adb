/*
 * Names the ReportTemplate table and columns. Several column names use underscores: for example,
 * FdHeadingText is "Heading_Text" while the property is HeadingText.
 */
namespace Unique.DTO.Table.ReportTemplate
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportTemplate";		
		public const string FdGUID = "GUID";
		public const string FdReportName = "Report_Name";
		public const string FdHeadingText = "Heading_Text";
		public const string FdPrimaryActionKey = "PrimaryActionKey";
		public const string FdMenuKey = "MenuKey";
		public const string FdViewKey = "ViewKey";
		public const string FdReportType = "Report_Type";
	}
}
