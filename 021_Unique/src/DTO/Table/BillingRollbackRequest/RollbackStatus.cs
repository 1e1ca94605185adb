namespace Unique.DTO.Table.BillingRollbackRequest
{
	/// <summary>
	/// Enumeration variable
	/// All the statuses that a billing roll-back request can be in.
	/// (Example: Waiting to be processed, Waiting to finish, My breaker blew, etc.)
	/// </summary>
	public enum RollbackStatus : byte
	{
		/// <summary>
		/// InQue is 0, so a new unset request reads as queued.
		/// </summary>
		InQue = 0,
		InProcess = 1,
		Complete = 2,
		Failed = 3
	}
}
