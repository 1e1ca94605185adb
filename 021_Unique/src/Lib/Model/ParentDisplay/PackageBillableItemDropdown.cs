namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PackageBillableItemDropdown.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PackageBillableItemDropdown : Unique.Lib.Model.Display.PackageBillableItemDropdown
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PackageBillableItemDropdown"/>.
		/// </summary>
		public PackageBillableItemDropdown(): base()
		{
		}

		#endregion // Constructors


	} // class PackageBillableItemDropdown
} // namespace Unique.Lib.Model.ParentDisplay
