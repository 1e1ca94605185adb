namespace Unique.DTO.Table.BillingAccountFunding
{
	/// <summary>
	/// Enumeration variable
	/// Options for the check status for an account funding record.
	/// </summary>
	public enum CheckStatus : byte
	{
		/// <summary>
		/// Implicit values: Good 0, Bad 1, Resolved 2.
		/// </summary>
		Good,
		Bad,
		Resolved
	}
}
