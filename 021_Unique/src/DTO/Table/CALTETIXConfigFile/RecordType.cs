/*
 * Distinguishes device records (0) from station records (1) in a config file.
 */
namespace Unique.DTO.Table.CALTETIXConfigFile
{
	public enum RecordType : int
	{
		Device = 0,
		Station = 1,
	}
}
