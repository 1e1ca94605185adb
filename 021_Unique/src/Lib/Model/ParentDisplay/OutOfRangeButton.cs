namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OutOfRangeButton.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OutOfRangeButton : Unique.Lib.Model.Display.OutOfRangeButton
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OutOfRangeButton"/>.
		/// </summary>
		public OutOfRangeButton(): base()
		{
		}

		#endregion // Constructors


	} // class OutOfRangeButton
} // namespace Unique.Lib.Model.ParentDisplay
