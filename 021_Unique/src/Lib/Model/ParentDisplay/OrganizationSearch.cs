namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationSearch.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationSearch : Unique.Lib.Model.Display.OrganizationSearch
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationSearch"/>.
		/// </summary>
		public OrganizationSearch(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationSearch
} // namespace Unique.Lib.Model.ParentDisplay
