/*
 * Records whether a billing cycle start was Manual (0) or Automatic (1).
 */
namespace Unique.DTO.Table.BillingCycleHistory
{
	public enum StartType : byte
	{
		Manual = 0,
		Automatic = 1,
	}
}
