/*
 * Byte-sized ticket status with WorkOrderMain's values 0 to 8 plus Not_Included at 9.
 */
namespace Unique.DTO.Table.WorkTicket
{
	public enum CurrentStatus : byte
	{
		Open						= 0,
		Closed						= 1,
		OnHold						= 2,
		Reviewed					= 3,
		Cancelled					= 4,
		Complete					= 5,
		Not_Active					= 6,
		Pending_Sent_Back			= 7,
		New_Record					= 8,
		Not_Included				= 9,
	}
}
