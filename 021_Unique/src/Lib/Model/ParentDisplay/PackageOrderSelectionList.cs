namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PackageOrderSelectionList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PackageOrderSelectionList : Unique.Lib.Model.Display.PackageOrderSelectionList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PackageOrderSelectionList"/>.
		/// </summary>
		public PackageOrderSelectionList(): base()
		{
		}

		#endregion // Constructors


	} // class PackageOrderSelectionList
} // namespace Unique.Lib.Model.ParentDisplay
