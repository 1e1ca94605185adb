namespace Unique.DTO.Table.ServiceManagerLogging
{
	/// <summary>
	/// Detail rises from Minimal (0) to Diagnostic (3), so a numeric comparison ranks levels.
	/// </summary>
	public enum NotificationLevel : byte
	{
		Minimal				= 0,
		Standard			= 1,
		Detailed			= 2,
		Diagnostic			= 3,
	}
}
