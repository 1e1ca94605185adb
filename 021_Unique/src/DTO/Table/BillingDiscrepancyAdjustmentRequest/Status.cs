namespace Unique.DTO.Table.BillingDiscrepancyAdjustmentRequest
{
	public enum Status : byte
	{
		/// <summary>
		/// Not_Started is 0, so an unset request reads as not started.
		/// </summary>
		Not_Started = 0,
		Processing = 1, // The adjustment is being processed / creating the BillingAccountCostAdjustments records
		Completed = 2, // The creation of the BillingAccountCostAdjustments records have been completed - This needs to update the existing aggregates and accounts
		Applied = 3,
	}
}
