/*
 * 411 interface file format: fixed width, tab, XML, or CSV, bytes 0 to 3.
 */
namespace Unique.DTO.Table.Interface411
{
	public enum Format411 : byte
	{
		FIXED_WIDTH = 0,
		TAB = 1,
		XML = 2,
		CSV = 3,
	}
}
