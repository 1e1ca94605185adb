/*
 * Holds the ReportConfigurationCombined table and column names, which SchemaName returns. For
 * example, FnSortOrder(true) gives "ReportConfigurationCombined.Sort_Order", because the column
 * name is not the same as the method's name.
 */
namespace Unique.DTO.Table.ReportConfigurationCombined
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportConfigurationCombined";		
		public const string FdGUID = "GUID";
		public const string FdMasterReportConfigurationGUID = "MasterReportConfigurationGUID";
		public const string FdSubReportConfigurationGUID = "SubReportConfigurationGUID";
		public const string FdSortOrder = "Sort_Order";
	}
}
