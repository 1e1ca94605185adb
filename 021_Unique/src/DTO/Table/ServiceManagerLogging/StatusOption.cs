/*
 * Byte-sized run status with eleven values, 0 to 10. Completed is 0, so a field that was never set
 * reads as Completed.
 */
namespace Unique.DTO.Table.ServiceManagerLogging
{
	public enum StatusOption : byte
	{
		Completed							= 0,
		Processing							= 1,
		Failed								= 2,
		Disabled							= 3,
		Not_Yet_Initialized					= 4,
		Partial_Failure						= 5,
		Not_Available						= 6,
		Paused								= 7,
		Not_Running_Closed_Before_Finishing	= 8,
		Cancelled							= 9,
		Unknown								= 10,
	}
}
