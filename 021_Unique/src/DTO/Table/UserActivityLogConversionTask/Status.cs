/*
 * Byte-sized task status: pending (0) or completed (1).
 */
namespace Unique.DTO.Table.UserActivityLogConversionTask
{
	public enum Status : byte
	{
		Pending							= 0,
		Completed						= 1,
	}
}
