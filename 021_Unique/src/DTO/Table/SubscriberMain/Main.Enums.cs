/*
 * Two byte-sized subscriber choices: the account type (unofficial or official) and how a listing
 * is published, 0 to 5.
 */
namespace Unique.DTO.Table.SubscriberMain
{
	public enum AccountType : byte
	{
		Unofficial						= 0,
		Official						= 1,
	}

	public enum PublishingOption : byte
	{
		Published						= 0,
		NonPublished					= 1,
		Classified						= 2,
		Temporary						= 3,
		BothPublishedAndClassified		= 4,
		Alternate						= 5
	}
}
