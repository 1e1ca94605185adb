namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OperatorRegion.
	///
	/// stores regions for the country that the operator is in for our service
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OperatorRegion : Unique.Lib.Model.Display.OperatorRegion
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OperatorDSNRecords, reference to RegionGUID, SqlTable=OperatorDSN
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OperatorDSN", TargetColumn = "RegionGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OperatorDSN> OperatorDSNRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OperatorRegion"/>.
		/// </summary>
		public OperatorRegion(): base()
		{
		}

		#endregion // Constructors


	} // class OperatorRegion
} // namespace Unique.Lib.Model.ParentDisplay
