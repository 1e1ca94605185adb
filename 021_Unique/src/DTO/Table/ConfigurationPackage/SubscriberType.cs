/*
 * Official is 0 and Unofficial 1, the reverse of the billing AccountType numbering.
 */
namespace Unique.DTO.Table.ConfigurationPackage
{
	public enum SubscriberType : byte
	{
		Official = 0,
		Unofficial = 1,
	}
}
