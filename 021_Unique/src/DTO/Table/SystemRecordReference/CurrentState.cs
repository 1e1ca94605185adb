/*
 * Byte-sized record state: pending insert (0), existing (1) or deleted (2).
 */
namespace Unique.DTO.Table.SystemRecordReference
{
	public enum CurrentState : byte
	{
		PendingInsert			= 0,
		Existing				= 1,
		Deleted					= 2,
	}
}
