/*
 * Flags a negative balance transfer as Not_Resolved 0 or Resolved 1; an unset value reads as 0.
 */
namespace Unique.DTO.Table.BillingFundedProgramNegativeBalanceTransfer
{
	public enum NegativeBalanceStatus : byte
	{
		Not_Resolved = 0,
		Resolved = 1,
	}
}
