/*
 * Byte-sized startup choice with two values: 0 is By_Cycle_Time and 1 is Manual.
 */
namespace Unique.DTO.Table.ServiceManagerConfiguration
{
	public enum StartupType : byte
	{
		By_Cycle_Time		= 0,
		Manual				= 1,
	}
}
