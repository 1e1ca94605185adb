namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PackageBillableCostDropdown.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PackageBillableCostDropdown : Unique.Lib.Model.Display.PackageBillableCostDropdown
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PackageBillableCostDropdown"/>.
		/// </summary>
		public PackageBillableCostDropdown(): base()
		{
		}

		#endregion // Constructors


	} // class PackageBillableCostDropdown
} // namespace Unique.Lib.Model.ParentDisplay
