namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMemberList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OfficeHuntGroupMemberList : Unique.Lib.Model.Display.OfficeHuntGroupMemberList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMemberList"/>.
		/// </summary>
		public OfficeHuntGroupMemberList(): base()
		{
		}

		#endregion // Constructors


	} // class OfficeHuntGroupMemberList
} // namespace Unique.Lib.Model.ParentDisplay
