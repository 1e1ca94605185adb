namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PathUsage.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PathUsage : Unique.Lib.Model.Display.PathUsage
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.CrossImportDetailRecords, reference to PathUsageGUID, SqlTable=CrossImportDetail
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportDetail", TargetColumn = "PathUsageGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossImportDetail> CrossImportDetailRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CrossImportRawDetailRecords, reference to PathUsageGUID, SqlTable=CrossImportRawDetail
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CrossImportRawDetail", TargetColumn = "PathUsageGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossImportRawDetail> CrossImportRawDetailRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.CrossPathRecords, reference to PathUsageGUID, SqlTable=CrossPath
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "CrossPath", TargetColumn = "PathUsageGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.CrossPath> CrossPathRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PathUsage"/>.
		/// </summary>
		public PathUsage(): base()
		{
		}

		#endregion // Constructors


	} // class PathUsage
} // namespace Unique.Lib.Model.ParentDisplay
