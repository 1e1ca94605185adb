namespace Unique.DTO.Table.BillingAccount
{
	/// <summary>
	/// This enum is used to define the billing type for each different accounts
	/// Unofficial means that the account will not be resolved against M$F import files
	/// Official means that the account will be resolved against M$F import files
	/// </summary>
	public enum AccountType : byte
	{
		/// <summary>
		/// Unofficial is 0, so an account with no type set is not resolved against import files.
		/// </summary>
		Unofficial = 0, // Name is "N/A - Not Using M&F"
		Official = 1
	}
}
