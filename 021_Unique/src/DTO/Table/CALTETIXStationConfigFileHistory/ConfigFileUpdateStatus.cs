/*
 * Outcome of a station config file update, from Pending_Update 0 to Not_Updated 3.
 */
namespace Unique.DTO.Table.CALTETIXStationConfigFileHistory
{
	public enum ConfigFileUpdateStatus : byte
	{
		Pending_Update = 0,
		Updated_Successfully = 1,
		Failed_to_Update = 2,
		Not_Updated = 3,
	}
}
