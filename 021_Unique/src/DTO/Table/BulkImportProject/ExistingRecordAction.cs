using System;

namespace Unique.DTO.Table.BulkImportProject
{
	/// <summary>
	/// Definition to tell what action to take when an existing record is found
	/// </summary>
	[Serializable]
	public enum ExistingRecordAction : byte
	{
		/// <summary>
		/// Error out the file the existing record is found
		/// </summary>
		Warning_Only = 0,

		/// <summary>
		/// Attempt to update the record with any stule from the threshold
		/// </summary>
		Overwrite_If_Possible = 1
	}
}
