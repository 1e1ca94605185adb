/*
 * Byte-sized event severity, from Information (0) to Critical (3).
 */
namespace Unique.DTO.Table.UCEEvent
{
	public enum EventType : byte
	{
		Information			= 0,
		InfoError			= 1,
		Error				= 2,
		Critical			= 3
	}
}
