/*
 * Classifies an aggregated billing cost as one of seven kinds, bytes 0 to 6.
 */
namespace Unique.DTO.Table.BillingPeriodAggregate
{
	public enum CostType : byte
	{
		One_Time_Charge = 0,
		Recurring_Charge = 1,
		Call_Record = 2,
		Adjustment = 3,
		Discrepancy = 4,
		Transfer = 5,
		Charge = 6,
	}
}
