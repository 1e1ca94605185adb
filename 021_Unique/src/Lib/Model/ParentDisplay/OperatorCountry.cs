namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OperatorCountry.
	///
	/// stores countries that the operator is doing service in
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OperatorCountry : Unique.Lib.Model.Display.OperatorCountry
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OperatorDSNRecords, reference to CountryGUID, SqlTable=OperatorDSN
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OperatorDSN", TargetColumn = "CountryGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OperatorDSN> OperatorDSNRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.OperatorStateRecords, reference to CountryGUID, SqlTable=OperatorState
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OperatorState", TargetColumn = "CountryGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<OperatorState> OperatorStateRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OperatorCountry"/>.
		/// </summary>
		public OperatorCountry(): base()
		{
		}

		#endregion // Constructors


	} // class OperatorCountry
} // namespace Unique.Lib.Model.ParentDisplay
