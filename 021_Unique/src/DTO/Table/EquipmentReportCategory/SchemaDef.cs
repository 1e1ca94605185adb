/*
 * Holds the EquipmentReportCategory table name and its three column names as compile-time
 * constants.
 */
namespace Unique.DTO.Table.EquipmentReportCategory
{
	public class SchemaDef
	{
		// TableOrView Name
		public const string TableOrViewName = "EquipmentReportCategory";

		// Field Names
		public const string FdGUID = "GUID";
		public const string FdReportCategory = "Report_Category";
		public const string FdIncludedData = "Included_Data";
	}
}
