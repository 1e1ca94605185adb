/*
 * Int-backed choice of whom a distribution list accepts messages from.
 */
namespace Unique.DTO.Table.UM8700MailboxDistributionList
{
	public enum AcceptMessageFromType
	{
		Anyone							= 0,
		Sponsor							= 1,
		Membership						= 2,
		Specified						= 3
	}
}
