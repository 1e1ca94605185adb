/*
 * Byte-sized work order status from 0 to 8. WorkTicket's CurrentStatus repeats these values and
 * adds Not_Included.
 */
namespace Unique.DTO.Table.WorkOrderMain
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
		New_Record					= 8
	}
}
