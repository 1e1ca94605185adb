/*
 * Byte-sized startup choice with eight values, 0 to 7. Its first two values match the
 * configuration StartupType's values.
 */
namespace Unique.DTO.Table.ServiceManagerLogging
{
	public enum StartupType : byte
	{
		By_Cycle_Time					= 0,
		Manual							= 1,
		Daily							= 2,
		Weekly							= 3,
		Monthly							= 4,
		Automatic						= 5,
		AutomaticDelayed				= 6,
		Starts_At_Login					= 7,
	}
}
