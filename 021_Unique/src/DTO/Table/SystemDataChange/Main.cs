namespace Unique.DTO.Table.SystemDataChange
{
	public enum ChangeSource : byte
	{
		User			= 0,
		Service			= 1,
		Switch			= 2,
		System			= 3,
		// Named by 013's repairs (ConvertAllNotesAndFileAttachments) for the changes they make; no
		// stored value is shown anywhere: the next free one.
		RepairsConversions	= 4
	}

	public enum ChangeStatus : byte
	{
		Saved_Locally		= 0,
		Ready_to_Sync		= 1,
		Updated_In_Sync		= 2,
		Ignored				= 3,
		Failed_to_Sync		= 4,
		// Named by 021 PendingChangesLoader (the default filter: Pending, PartiallyProcessed,
		// ProcessError), 001 StandardSyncHelper/FrmStandardSetDetail (New, Pending) and 018
		// StandardSetDevice.DoDelete (Delete); no stored value is shown anywhere: the next free values.
		Pending				= 5,
		PartiallyProcessed	= 6,
		ProcessError		= 7,
		New					= 8,
		Delete				= 9
	}

	/// <summary>
	/// Delete is 1 and Add is 2, the reverse of BulkChange OperationType, where Add is 1 and Delete
	/// is 2.
	/// </summary>
	public enum ChangeType : byte
	{
		Update				= 0,
		Delete				= 1,
		Add					= 2
	}
}
