/*
 * Weekday names from Sunday 0 to Saturday 6 for the service manager configuration.
 */
namespace Unique.DTO.Table.ServiceManagerConfiguration
{
	public enum DayOfWeek : byte
	{
		Sunday = 0,
		Monday = 1,
		Tuesday = 2,
		Wednesday = 3,
		Thursday = 4,
		Friday = 5,
		Saturday = 6,
	}
}
