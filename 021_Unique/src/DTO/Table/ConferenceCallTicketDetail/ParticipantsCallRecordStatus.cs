/*
 * Completeness of a conference's participant call records, coded 0 to 2.
 */
namespace Unique.DTO.Table.ConferenceCallTicketDetail
{
	public enum ParticipantsCallRecordStatus : byte
	{
		Incomplete = 0,
		PartiallyComplete = 1,
		Complete = 2,
	}
}
