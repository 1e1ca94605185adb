namespace Unique.DTO.Table.DeleteRef
{
	/// <summary>
	/// Enumeration variable
	/// Describes the difference types of deletions
	/// </summary>
	public enum DeleteStatus : byte
	{
		/// <summary>
		/// Waiting for the deletion to be processed
		/// </summary>
		Pending,

		/// <summary>
		/// Processing deletion
		/// </summary>
		InProgress,

		/// <summary>
		/// The deletion has been processed
		/// </summary>
		Finished,

		/// <summary>
		/// The deletion failed and an error has occurred
		/// </summary>
		Error
	}
}
