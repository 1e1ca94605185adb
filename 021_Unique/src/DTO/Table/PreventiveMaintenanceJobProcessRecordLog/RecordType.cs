/*
 * Kind of record a maintenance job logs: work order or trouble ticket.
 */
namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessRecordLog
{
	public enum RecordType : byte
	{
		Work_Order = 0,
		Trouble_Ticket = 1,
	}
}
