namespace Unique.DTO.Table.BillingAccount
{
	/// <summary>
	/// Active is 0, so an unset account reads as active. Reopened is a separate code.
	/// </summary>
	public enum Status : byte
	{
		Active = 0,
		Suspended = 1,
		Closed = 2,
		Reopened = 3,
		// Named by 018 AccountStatusManagement (status changes); no stored value shown anywhere: the next free values.
		Initalize = 4,
		MoveOut = 5,
		Deleted = 6,
	}
}
