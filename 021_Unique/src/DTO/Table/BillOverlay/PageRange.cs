/*
 * Says on which pages an overlay element appears, as bytes 0 to 6.
 */
namespace Unique.DTO.Table.BillOverlay
{
	public enum PageRange : byte
	{
		Within_First_Section = 0,
		Within_Header = 1,
		Every_Page = 2,
		First_Page = 3,
		Last_Page = 4,
		All_But_First_Page = 5,
		All_But_Last_Page = 6,
	}
}
