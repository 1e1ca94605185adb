/*
 * Byte-sized life of a control number: available, assigned, used or expired.
 */
namespace Unique.DTO.Table.TollTicketControlNumbers
{
	public enum Status : byte
	{
		Available				= 0,
		Assigned				= 1,
		Used					= 2,
		Expired					= 3
	}
}
