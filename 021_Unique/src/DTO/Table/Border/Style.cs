/*
 * Border line style: none, single or double, bytes 0 to 2.
 */
namespace Unique.DTO.Table.Border
{
	public enum Style : byte
	{
		None = 0,
		SingleLine = 1,
		DoubleLine = 2,
	}
}
