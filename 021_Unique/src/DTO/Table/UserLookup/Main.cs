/*
 * Byte-sized login method (Windows, certificate or forms) and user kind (system or subscriber).
 */
namespace Unique.DTO.Table.UserLookup
{
	public enum LoginType : byte
	{
		Windows								= 0,
		Certificate							= 1,
		Forms								= 2
	}

	public enum UserType : byte
	{
		System							= 0,
		Subscriber							= 1,
	}
}
