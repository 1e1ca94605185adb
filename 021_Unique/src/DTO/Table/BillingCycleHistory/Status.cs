/*
 * Tracks a billing cycle's run state, from Not_Yet_Started 0 to Partially_Completed 5.
 */
namespace Unique.DTO.Table.BillingCycleHistory
{
	public enum Status : byte
	{
		Not_Yet_Started = 0,
		In_Process = 1,
		Failed = 2,
		Completed = 3,
		Rolled_Back_After_Completed = 4,
		Partially_Completed = 5,
	}
}
