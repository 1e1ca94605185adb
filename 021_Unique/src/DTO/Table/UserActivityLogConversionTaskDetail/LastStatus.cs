/*
 * Byte-sized state of a task detail: in process, completed or aborted.
 */
namespace Unique.DTO.Table.UserActivityLogConversionTaskDetail
{
	public enum LastStatus : byte
	{
		InProcess						= 0,
		Completed						= 1,
		Aborted							= 2,
	}
}
