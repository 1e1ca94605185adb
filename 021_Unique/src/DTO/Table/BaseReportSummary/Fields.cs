namespace Unique.DTO.Table.BaseReportSummary
{
	/// <summary>
	/// Enumeration variable
	/// All the BaseReportSummary fields in a progressive array
	/// </summary>
	public enum Fields
	{
		/// <summary>
		/// Implicit positions 0 to 3. RowType is position 3, so insert nothing before it.
		/// </summary>
		Summary_Information,
		Currency_Value,
		Total_Count,

		/// <summary>
		/// The type of row to display (Standard, Bold, etc.)
		/// </summary>
		RowType,
		GridSortKey
	}
}
