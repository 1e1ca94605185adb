namespace Unique.DTO.Table.BulkImportFile
{
	/// <summary>
	/// Enumeration variable
	/// All of the different Bulk Import file types (for different vendors) that CAIRS supports.
	/// </summary>
	public enum BulkImportFileType : int
	{
		/// <summary>
		/// Unspecified is 0. CALTETIX_Station 1 is the only vendor code.
		/// </summary>
		Unspecified = 0,
		CALTETIX_Station = 1,
	}
}
