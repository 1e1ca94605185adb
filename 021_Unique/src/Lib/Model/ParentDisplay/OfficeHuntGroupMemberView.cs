namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMemberView.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OfficeHuntGroupMemberView : Unique.Lib.Model.Display.OfficeHuntGroupMemberView
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMemberView"/>.
		/// </summary>
		public OfficeHuntGroupMemberView(): base()
		{
		}

		#endregion // Constructors


	} // class OfficeHuntGroupMemberView
} // namespace Unique.Lib.Model.ParentDisplay
