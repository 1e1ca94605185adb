/*
 * Byte-sized approval state of a project, from pending review (0) to partially approved (3).
 */
namespace Unique.DTO.Table.WorkProject
{
	public enum ProjectApprovalStatus : byte
	{
		Pending_Review				= 0,
		Approved					= 1,
		Rejected					= 2,
		Partially_Approved			= 3,
	}
}
