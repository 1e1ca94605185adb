/*
 * Marks a summary row's display style, from Standard 0 to Total 3, in one byte.
 */
namespace Unique.DTO.Table.BaseReportSummary
{
	public enum RowType : byte
	{
		Standard = 0,
		SubTotal = 1,
		Bold = 2,
		Total = 3,
	}
}
