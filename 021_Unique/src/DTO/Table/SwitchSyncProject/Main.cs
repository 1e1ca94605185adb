namespace Unique.DTO.Table.SwitchSyncProject
{
	public enum ComparisonType : byte
	{
		Compare_All				= 0,
		Ignore_Not_In_Switch	= 1,
	}

	/// <summary>
	/// CRLF is 0, so an unset value means CRLF. LFCR (3) is the reverse byte order.
	/// </summary>
	public enum EndOfLineCharacters : byte
	{
		CRLF					= 0,
		LF						= 1,
		CR						= 2,
		LFCR					= 3
	}

	public enum SwitchSyncAction
	{
		Port							= 0,
		Number_Plan						= 1,
		Number_Plan_Listing				= 2,
		Feature_Key_Maps				= 3,
		Configured_Sets					= 4,
		Hunt_Group_Members				= 5,
		Switch_Speed_Dial				= 6,
		Switch_Hunt_Group_Members		= 7,
		Run_Script_Only					= 8,
		Call_Pick_Up					= 9,
		TAPRO							= 10,
	}

	public enum SyncRecordProcessingState : byte
	{
		Waiting_Evaluation		= 0,
		Processing				= 1,
		Complete				= 2,
		Error_Preventing_Completion	= 3
	}

	/// <summary>
	/// In_Sync is 0, so a default record state reads as in sync rather than unchecked.
	/// </summary>
	public enum SwitchSyncRecordState : byte
	{
		In_Sync					= 0,
		Out_Of_Sync				= 1,
		Not_In_CAIRS			= 2,
		Not_In_Switch			= 3,
		Unique					= 4,
		Exception				= 5
	}

	/// <summary>
	/// Which of a project's waiting sync rows a Do_PerformSync run takes. AllRecords adds no
	/// filter; UniqueRecordsOnly and NonUniqueRecordsOnly split the rows on SyncState = Unique;
	/// Out_of_Sync_Records takes the mismatched rows. The other names are the callers' words
	/// for the same choices.
	/// </summary>
	public enum RecordsToSync
	{
		AllRecords				= 0,
		UniqueRecordsOnly		= 1,
		NonUniqueRecordsOnly	= 2,
		Out_of_Sync_Records		= 3,
		All						= AllRecords,
		OutOfSync_And_NotInSwitch_And_NotInCAIRS = AllRecords,
		AllOutOfSync			= Out_of_Sync_Records,
		MismatchedOnly			= Out_of_Sync_Records,
		UnSynced				= Out_of_Sync_Records,
		// Named by 001 Frm_SwitchSyncProjectSyncResults (sync the valid records not in the switch); the next free value.
		ValidNotInSwitch		= 4
	}
}
