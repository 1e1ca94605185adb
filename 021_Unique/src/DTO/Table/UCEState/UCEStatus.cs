/*
 * Byte-sized health state: OK (0), running with error, or not responding.
 */
namespace Unique.DTO.Table.UCEState
{
	public enum UCEStatus : byte
	{
		OK						= 0,
		Running_With_Error		= 1,
		Not_Responding			= 2
	}
}
