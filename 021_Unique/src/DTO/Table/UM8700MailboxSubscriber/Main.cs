/*
 * Byte-sized subscriber mailbox settings: when messages are accepted, whether the mailbox is
 * enabled, and the state of its password reset.
 */
namespace Unique.DTO.Table.UM8700MailboxSubscriber
{
	public enum AcceptMessageCondition : byte
	{
		Never							= 0,
		When_Enabled					= 1
	}

	public enum EnableCondition : byte
	{
		No								= 0,
		Yes								= 1,
		AfterSetup						= 2
	}

	public enum PasswordResetStatus : byte
	{
		OK								= 0,
		ExpiredGracePeriod				= 1,
		Expired							= 2,
		ForceReset						= 3,
	}
}
