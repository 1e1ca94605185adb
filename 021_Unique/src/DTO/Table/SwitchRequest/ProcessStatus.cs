namespace Unique.DTO.Table.SwitchRequest
{
	/// <summary>
	/// NotExecuted is 0, so a default request reads as not executed. NotExecutedWebRequest is a
	/// separate code, 10.
	/// </summary>
	public enum ProcessStatus : byte
	{
		NotExecuted					= 0,
		Completed					= 1,
		FinishedSuccessful			= Completed,
		InProcess					= 2,
		Failed						= 3,
		Cancelled					= 4,
		CompletedWithWarnings		= 5,
		NotFound					= 6,
		Unattended					= 7,
		StandBy						= 8,
		Not_Running_Closed_Before_Finishing = 9,
        NotExecutedWebRequest = 10,
		// Outcomes of a manual sync action that 018 SwitchSync reports in the model state's StatusCode.
		SwitchUpdated				= 11,
		SwitchReSynced				= 12,
		UpToDate					= 13,
		// Named by the client's switch request progress dialogs (FrmSwitchProgress, FrmSwitchProgressNew);
		// no stored value shown anywhere: the next free values.
		NotificationRequired		= 14,
		IsValidated					= 15,
		Queued						= 16
    }
}
