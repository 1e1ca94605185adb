namespace Unique.DTO.Table.BillingPeriodAggregate
{
	public enum BillingActionType : byte
	{
		/// <summary>
		/// Codes 2 to 4 all relate to cost transfers; 0 and 1 are primary sources.
		/// </summary>
		Primary_Import = 0,
		Primary_System = 1,
		Cost_Transfer_Charge = 2,
		Cost_Transfer_Refund = 3,
		Cost_Transfer_Summary = 4,
		// The kinds of imported call 018 BillingRun lists by (new items, credits, IMEI changes) and
		// the system calls it has no list for; the next free values.
		New_Item = 5,
		Credit = 6,
		IMEI_Change = 7,
		System_Call = 8,
	}
}
