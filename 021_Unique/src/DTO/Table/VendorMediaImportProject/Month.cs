/*
 * Byte-sized month numbered 1 to 12 like calendar months. No member is 0, so default(Month) has no
 * name.
 */
namespace Unique.DTO.Table.VendorMediaImportProject
{
	public enum Month : byte
	{
		January_01						= 1,
		February_02						= 2,
		March_03						= 3,
		April_04						= 4,
		May_05							= 5,
		June_06							= 6,
		July_07							= 7,
		August_08						= 8,
		September_09					= 9,
		October_10						= 10,
		November_11						= 11,
		December_12						= 12
	}
}
