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
		Cancellation_Requested		= 10,

		// Names the sync helpers of 016 (SyncDataHelper) use for the same codes. A sync from a file (no switch
		// request) starts as StartingProcess: its report is there, so it waits for the compare as a log whose
		// request is done (RequestComplete).
		Successful					= Completed,
		WaitingForScript			= Not_Executed,
		Executing					= Script_In_Process,
		StartingProcess				= Waiting_for_Compare,
		Unsuccessful				= Sync_Failed,
		NotSetup					= Setup_Not_Complete,
		ReadyToImportData			= Waiting_for_Compare,
		Cancelling					= Cancellation_Requested,

		// Statuses that only those helpers name.
		Paused						= 11,
		ManuallyUpdatedStatus		= 12,
		ScheduledScriptReadyToBeRun	= 13,

		// Names the 018 sync helpers (CESSwitchSyncHelper, SwitchSync) use for the same codes: a log whose
		// cancellation was asked for is Cancelled until the sync stops it (then CancelledByUser); a log whose
		// switch request still runs is ReadyForCompare (its script in process) until the request check finds
		// the request done (RequestComplete: compared at once).
		Cancelled					= Cancellation_Requested,
		CancelledByUser				= Sync_Cancelled,
		Saved						= Not_Executed,
		ReadyForCompare				= Script_In_Process,
		RequestComplete				= Waiting_for_Compare,
		Running						= Sync_In_Progress,
		Processing					= Sync_In_Progress,
		FailedSync					= Sync_Failed,

		// Named by 001 Frm_SwitchSyncProjectMain (the last sync's result for the results warning); the next free values.
		CompletedWithErrors			= 14,
		NoResults					= 15
	}
}
