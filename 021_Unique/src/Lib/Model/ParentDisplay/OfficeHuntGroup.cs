namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OfficeHuntGroup.
	///
	/// For setting up Office Hunt Groups.  These groups are set up at the organization level and populate the number plan with secondary extensions to allow you to set up our automatic routing of calls based on time of day, day of week and availability of lines
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OfficeHuntGroup : Unique.Lib.Model.Display.OfficeHuntGroup
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OfficeHuntGroupMemberRecords, reference to OfficeHuntGroupGUID, SqlTable=OfficeHuntGroupMember
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OfficeHuntGroupMember", TargetColumn = "OfficeHuntGroupGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OfficeHuntGroupMember> OfficeHuntGroupMemberRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OfficeHuntGroup"/>.
		/// </summary>
		public OfficeHuntGroup(): base()
		{
		}

		#endregion // Constructors


	} // class OfficeHuntGroup
} // namespace Unique.Lib.Model.ParentDisplay
