using Unique.DTO.Table.BaseReportTemplate;

namespace Unique.DTO.Table.BillingPeriodRun
{
	/// <summary>
	/// Standard is 0, so an unset run type reads as a standard run.
	/// </summary>
	public enum BillingRunType : byte
	{
		Standard = 0,
		CostTransfer = 1,
		Adjustment = 2,
		// Named by the client's billing-run window (only such runs may adjust rates); no stored value shown anywhere: the next free value.
		EditedTransaction = 3,
		// Named by the client's billing-run window (FB60 accounts payable runs); the next free value.
		Accounts_Payable = 4,
	}
}
