namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMember.
	///
	/// Every phone that is part of the hunt group needs a username/password for test call in order to do regular polling on the lines to find availability in real time
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OfficeHuntGroupMember : Unique.Lib.Model.Display.OfficeHuntGroupMember
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OfficeHuntGroupMember"/>.
		/// </summary>
		public OfficeHuntGroupMember(): base()
		{
		}

		#endregion // Constructors


	} // class OfficeHuntGroupMember
} // namespace Unique.Lib.Model.ParentDisplay
