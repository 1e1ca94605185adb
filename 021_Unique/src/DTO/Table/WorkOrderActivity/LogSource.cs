/*
 * Byte-sized source of a work order activity entry, 0 to 15. General (0) is the default value.
 */
namespace Unique.DTO.Table.WorkOrderActivity
{
	public enum LogSource : byte
	{
		General		= 0,
		Reject		= 1,
		Hold		= 2,
		Cancel		= 3,
		Component	= 4,
		Admin	= 5,
		App	= 6,
		CloseWorkOrder	= 7,
		Portal	= 8,
		ReturnTo	= 9,
		SendTo	= 10,
		System	= 11,
		Troubleshooting	= 12,
		User	= 13,
		StatusChange	= 14,
		Schedule	= 15
	}
}
