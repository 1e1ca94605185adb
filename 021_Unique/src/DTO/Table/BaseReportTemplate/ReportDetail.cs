/*
 * Chooses whether a report prints details, totals, or both; 0 means both.
 */
namespace Unique.DTO.Table.BaseReportTemplate
{
	public enum ReportDetail : byte
	{
		Detail_And_Total = 0,
		Detail_Only = 1,
		Total_Only = 2,
	}
}
