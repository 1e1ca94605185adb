/*
 * Block start and collect interval options; each starts at Default 0, the value an unset field
 * holds.
 */
namespace Unique.DTO.Table.CollectSource
{
	public enum BlockStartOption : int
	{
		Default = 0,
		Per_File = 1,
		Daily = 2,
		Per_Session = 3,
	}

	public enum CollectIntervalType : int
	{
		Default = 0,
		Never = 1,
		Minute = 2,
		Hour = 3,
		Day = 4,
		Month = 5,
		Year = 6,
	}
}
