/*
 * Byte-sized set category from 0 to 6. A default value reads as Analog.
 */
namespace Unique.DTO.Table.SetType
{
	public enum CategoryType : byte
	{
		Analog			= 0,
		Digital			= 1,
		ISDN			= 2,
		IP				= 3,
		ISDNMultiLine	= 4,
		AnalogEquipmentLine = 5,
		AnalogSIP		= 6,
	}
}
