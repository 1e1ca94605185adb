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
	}
}
