using System;

namespace Unique.DTO.Table.BulkSetMoveDetail
{
	/// <summary>
	/// Enumeration variable
	/// The different statues the bulk set move detail can be in
	/// </summary>
	[Serializable]
	public enum Status : byte
	{
		/// <summary>
		/// Implicit values run Not_Started 0 through Failed 5. Insert only at the end.
		/// </summary>
		Not_Started,
		Waiting_to_Process,
		Processing,
		Completed,
		Partial_Failure,
		Failed,
	}
}
