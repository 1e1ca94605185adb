/*
 * Byte-sized mailbox kind from 0 to 14. Each name carries a one-character code between
 * underscores, such as A for Subscriber. Values follow the order listed, not that code.
 */
namespace Unique.DTO.Table.UM8700Mailbox
{
	public enum MailboxType : byte
	{
		_A___Subscriber			= 0,
		_C___Fax_Center			= 1,
		_D___Distribution_List	= 2,
		_F___Local_Alias		= 3,
		_L___Announcement		= 4,
		_N___Network			= 5,
		_P___Digital_Networking	= 6,
		_S___Class_of_Service	= 7,
		_V___Visitor			= 8,
		_Y___Fax_Delivery		= 9,
		_Z___AMIS_networking	= 10,
		_2___Message_Center		= 11,
		_3___Call_Processor		= 12,
		_4___Interactive		= 13,
		_5___Outbound			= 14
	}
}
