/*
 * Int-backed sync status whose nine names and values, 0 to 8, are the same as the first nine of
 * SwitchSyncLog's SwitchSyncStatus.
 */
namespace Unique.DTO.Table.SwitchSyncLogEWSD
{
	public enum SwitchSyncStatus
	{
		Not_Executed			= 0,
		Completed				= 1,
		Script_In_Process		= 2,
		Script_Failed			= 3,
		Script_Cancelled		= 4,
		Sync_In_Progress		= 5,
		Sync_Failed				= 6,
		Sync_Cancelled			= 7,
		Setup_Not_Complete		= 8,
	}
}
