namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PackageItemDetailList.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PackageItemDetailList : Unique.Lib.Model.Display.PackageItemDetailList
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PackageItemDetailList"/>.
		/// </summary>
		public PackageItemDetailList(): base()
		{
		}

		#endregion // Constructors


	} // class PackageItemDetailList
} // namespace Unique.Lib.Model.ParentDisplay
