/*
 * Byte-sized sync scope (full or partial) and sync outcome, from Not_Started (0) to
 * Completed_with_Errors (4).
 */
namespace Unique.DTO.Table.SwitchSyncHistory
{
	public enum SyncScope : byte
	{
		Full				= 0,
		Partial				= 1,
	}

	public enum SyncStatus : byte
	{
		Not_Started			= 0,
		In_Process			= 1,
		Completed			= 2,
		Failed				= 3,
		Completed_with_Errors= 4,
	}
}
