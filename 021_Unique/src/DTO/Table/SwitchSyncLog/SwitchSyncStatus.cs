namespace Unique.DTO.Table.SwitchSyncLog
{
	/// <summary>
	/// Int-backed. Codes 0 to 8 match SwitchSyncLogEWSD.SwitchSyncStatus, and 9 and 10 exist only
	/// here.
	/// </summary>
	public enum SwitchSyncStatus
	{
		Not_Executed				= 0,
		Completed					= 1,
		Script_In_Process			= 2,
		Script_Failed				= 3,
		Script_Cancelled			= 4,
		Sync_In_Progress			= 5,
		Sync_Failed					= 6,
		Sync_Cancelled				= 7,
		Setup_Not_Complete			= 8,
		Waiting_for_Compare			= 9,
		Cancellation_Requested		= 10
	}
}
