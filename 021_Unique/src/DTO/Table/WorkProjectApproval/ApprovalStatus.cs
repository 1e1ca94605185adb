/*
 * Byte-sized state of one approval, from pending (0) to waiting for TCO approval (5).
 */
namespace Unique.DTO.Table.WorkProjectApproval
{
	public enum ApprovalStatus : byte
	{
		Pending						= 0,
		Approved					= 1,
		Rejected					= 2,
		Preapproved					= 3,
		Cancelled					= 4,
		Waiting_For_TCO_Approval	= 5,
	}
}
