/*
 * Byte-sized state of a certificate user: new, authorized or revoked.
 */
namespace Unique.DTO.Table.UserCertificate
{
	public enum UserStatus : byte
	{
		New_User							= 0,
		Authorized							= 1,
		Revoked								= 2,
	}
}
