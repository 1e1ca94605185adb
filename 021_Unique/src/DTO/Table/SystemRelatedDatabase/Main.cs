/*
 * Byte-sized role and health of a related database. Each enum starts at 0.
 */
namespace Unique.DTO.Table.SystemRelatedDatabase
{
	public enum DatabaseType : byte
	{
		Delete					= 0,
		ActivityLog				= 1,
		Primary					= 2,
	}

	public enum Status : byte
	{
		Active					= 0,
		Failed					= 1,
		Offline					= 2,
	}
}
