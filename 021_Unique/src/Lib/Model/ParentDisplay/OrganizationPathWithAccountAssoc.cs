namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationPathWithAccountAssoc.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationPathWithAccountAssoc : Unique.Lib.Model.Display.OrganizationPathWithAccountAssoc
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationPathWithAccountAssoc"/>.
		/// </summary>
		public OrganizationPathWithAccountAssoc(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationPathWithAccountAssoc
} // namespace Unique.Lib.Model.ParentDisplay
