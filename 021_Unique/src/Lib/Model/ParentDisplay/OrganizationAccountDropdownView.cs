namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrganizationAccountDropdownView.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrganizationAccountDropdownView : Unique.Lib.Model.Display.OrganizationAccountDropdownView
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrganizationAccountDropdownView"/>.
		/// </summary>
		public OrganizationAccountDropdownView(): base()
		{
		}

		#endregion // Constructors


	} // class OrganizationAccountDropdownView
} // namespace Unique.Lib.Model.ParentDisplay
