namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationPathWithAccount.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationPathWithAccount : Unique.Lib.Model.Display.OrganizationPathWithAccount
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationPathWithAccount"/>.
		/// </summary>
		public OrganizationPathWithAccount(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationPathWithAccount
} // namespace Unique.Lib.Model.ParentDisplay
