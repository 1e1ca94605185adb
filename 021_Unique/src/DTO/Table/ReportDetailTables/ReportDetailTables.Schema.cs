/*
 * Names the ReportDetailTables table and columns as constants, as required because DTOBasic passes
 * them to attributes.
 */
namespace Unique.DTO.Table.ReportDetailTables
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportDetailTables";		
		public const string FdGUID = "GUID";
		public const string FdReportDetailGUID = "ReportDetailGUID";
		public const string FdTable = "Table";
		public const string FdDisplayName = "DisplayName";
	}
}
