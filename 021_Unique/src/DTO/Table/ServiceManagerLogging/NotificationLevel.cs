namespace Unique.DTO.Table.ServiceManagerLogging
{
	/// <summary>
	/// Detail rises from None (0) to Diagnostic (4), so a numeric comparison ranks levels. None is
	/// below Minimal: a service set to None writes no progress, and a message whose minimum level is
	/// None (failures) is written at every level.
	/// </summary>
	public enum NotificationLevel : byte
	{
		None				= 0,
		Minimal				= 1,
		Standard			= 2,
		Detailed			= 3,
		Diagnostic			= 4,
	}
}
