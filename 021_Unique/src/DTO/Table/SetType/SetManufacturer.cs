/*
 * Byte-sized manufacturer code from 0 to 4, with NSN as the zero default.
 */
namespace Unique.DTO.Table.SetType
{
	public enum SetManufacturer : byte
	{
		NSN				= 0,
		Avaya			= 1,
		Nortel			= 2,
		Lucent			= 3,
		Cisco			= 4,
	}
}
