/*
 * Preventive maintenance job outcome; Started is 0, so an unset value reads as Started.
 */
namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessMain
{
	public enum PreventiveMaintenanceJobStatus : byte
	{
		Started = 0,
		Completed = 1,
		Partially_Completed = 2,
		Failed = 3,
		Cancelled = 4,
		Notify_User = 5,
	}
}
