/*
 * Tags a cost transfer as Loan 0, Repayment 1, or Correction 2.
 */
namespace Unique.DTO.Table.BillingPeriodCostTransfer
{
	public enum TypeOfTransfer : byte
	{
		Loan = 0,
		Repayment = 1,
		Correction = 2,
	}
}
