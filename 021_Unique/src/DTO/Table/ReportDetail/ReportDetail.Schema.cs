/*
 * Names the ReportDetail table and columns. DTOBasic passes these as attribute arguments, which C#
 * allows only for constants, so they must stay const.
 */
namespace Unique.DTO.Table.ReportDetail
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportDetail";		
		public const string FdGUID = "GUID";
		public const string FdReportName = "ReportName";
		public const string FdSqlBody = "SqlBody";
		public const string FdSqlSelect = "SqlSelect";
		public const string FdColumnDefs = "ColumnDefs";
	}
}
