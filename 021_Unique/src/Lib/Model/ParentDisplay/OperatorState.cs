namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OperatorState.
	///
	/// stores the state in the country for our operator service.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OperatorState : Unique.Lib.Model.Display.OperatorState
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OperatorDSNRecords, reference to StateGUID, SqlTable=OperatorDSN
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OperatorDSN", TargetColumn = "StateGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OperatorDSN> OperatorDSNRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OperatorState"/>.
		/// </summary>
		public OperatorState(): base()
		{
		}

		#endregion // Constructors


	} // class OperatorState
} // namespace Unique.Lib.Model.ParentDisplay
