/*
 * Byte-sized purpose and transport of a connection setting. ConnectionType shares values 0 to 4
 * with SwitchConnection's, but 5 means File_Directory here.
 */
namespace Unique.DTO.Table.SwitchConnectionSetting
{
	public enum ConnectionPurpose : byte
	{
		UCE_CallRecords		= 0,
		WOPR				= 1,
		SMA					= 2
	}

	public enum ConnectionType : byte
	{
		LoginOnly			= 0,
		IP					= 1,
		CommPort			= 2,
		IP_SSH				= 3,
		WebService			= 4,
		File_Directory		= 5
	}
}
