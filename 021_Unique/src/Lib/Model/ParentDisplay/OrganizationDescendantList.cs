namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationDescendantList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationDescendantList : Unique.Lib.Model.Display.OrganizationDescendantList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationDescendantList"/>.
		/// </summary>
		public OrganizationDescendantList(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationDescendantList
} // namespace Unique.Lib.Model.ParentDisplay
