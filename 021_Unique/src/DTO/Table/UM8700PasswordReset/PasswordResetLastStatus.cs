/*
 * Byte-sized last state of a password reset, from pending (0) to failed (3).
 */
namespace Unique.DTO.Table.UM8700PasswordReset
{
	public enum PasswordResetLastStatus : byte
	{
		Pending							= 0,
		Resetting						= 1,
		Complete						= 2,
		Failed							= 3,
	}
}
