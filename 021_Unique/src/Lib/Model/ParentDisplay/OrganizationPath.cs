namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationPath.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationPath : Unique.Lib.Model.Display.OrganizationPath
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationPath"/>.
		/// </summary>
		public OrganizationPath(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationPath
} // namespace Unique.Lib.Model.ParentDisplay
