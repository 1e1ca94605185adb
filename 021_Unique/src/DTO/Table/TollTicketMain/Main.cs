/*
 * Byte-sized toll ticket status and type, each with three values starting at 0.
 */
namespace Unique.DTO.Table.TollTicketMain
{
	public enum Status : byte
	{
		Active					= 0,
		Complete				= 1,
		Void					= 2
	}

	public enum Type : byte
	{
		Initial					= 0,
		SingleCall				= 1,
		ConferenceCall			= 2
	}
}
