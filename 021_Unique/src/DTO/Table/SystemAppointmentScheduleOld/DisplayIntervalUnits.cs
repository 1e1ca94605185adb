/*
 * Int-backed unit for a display interval: minutes, hours, days or months.
 */
namespace Unique.DTO.Table.SystemAppointmentScheduleOld
{
	public enum DisplayIntervalUnits
	{
		Minutes						= 0,
		Hours						= 1,
		Days						= 2,
		Months						= 3
	}
}
