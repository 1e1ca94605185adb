namespace Unique.DTO.Table.BulkImportProject
{
	/// <summary>
	/// Enumeration variable
	/// All possible outcomes for a Bulk Import Project if a regrade is required on an item that has
	/// been previously accounted.
	/// </summary>
	public enum ConflictingBillingAction : int
	{
		/// <summary>
		/// Warning_Only is 0, so an unset project only warns.
		/// </summary>
		Warning_Only = 0,
		Adjust_Dates_If_Possible = 1,
		Remove_Previous_Accounting = 2
	}
}
