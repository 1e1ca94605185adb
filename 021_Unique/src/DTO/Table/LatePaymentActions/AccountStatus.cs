/*
 * Account status filter for late payment actions; 0 is Any.
 */
namespace Unique.DTO.Table.LatePaymentActions
{
	public enum AccountStatus : byte
	{
		Any = 0,
		Open = 1,
		Closed = 2,
		Suspended = 3,
	}
}
