namespace Unique.DTO.Table.SystemDataChange
{
	public enum ChangeSource : byte
	{
		User			= 0,
		Service			= 1,
		Switch			= 2,
		System			= 3
	}

	public enum ChangeStatus : byte
	{
		Saved_Locally		= 0,
		Ready_to_Sync		= 1,
		Updated_In_Sync		= 2,
		Ignored				= 3,
		Failed_to_Sync		= 4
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
