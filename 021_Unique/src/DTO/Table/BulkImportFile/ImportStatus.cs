namespace Unique.DTO.Table.BulkImportFile
{
	/// <summary>
	/// Enumeration variable
	/// The different values for the import status
	/// </summary>
	public enum ImportStatus : int
	{
		// Status values for a CALTETIX Station Bulk Import
		Not_Started = 0,
		/// <summary>
		/// Not in lifecycle order: Ready_To_Import 3 and Ready_To_Sync 5 come after Completed 1. Do
		/// not compare numerically.
		/// </summary>
		Completed = 1,
		Failed = 2,
		Ready_To_Import = 3,
		Incomplete = 4,
		Ready_To_Sync = 5,
		Already_Exists = 6,
		Completed_with_Warnings = 7,
		Partial_Failure = 8
	}
}
