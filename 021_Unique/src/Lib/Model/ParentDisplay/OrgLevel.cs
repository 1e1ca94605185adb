namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrgLevel.
	///
	/// Data for org structure; including billing rates and billing contact people.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrgLevel : Unique.Lib.Model.Display.OrgLevel
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrgDatumRecords, reference to Organization_Level, SqlTable=OrgData
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "LevelNumber", TargetTable = "OrgData", TargetColumn = "Organization_Level")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<OrgDatum> OrgDatumRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrgLevel"/>.
		/// </summary>
		public OrgLevel(): base()
		{
		}

		#endregion // Constructors


	} // class OrgLevel
} // namespace Unique.Lib.Model.ParentDisplay
