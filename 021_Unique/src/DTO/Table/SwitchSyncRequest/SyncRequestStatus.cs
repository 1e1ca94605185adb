/*
 * Byte-sized sync request state: pending (0) or executed (1).
 */
namespace Unique.DTO.Table.SwitchSyncRequest
{
	public enum SyncRequestStatus : byte
	{
		Pending		= 0,
		Executed	= 1
	}
}
