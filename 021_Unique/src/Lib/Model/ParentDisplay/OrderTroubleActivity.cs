namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderTroubleActivity.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderTroubleActivity : Unique.Lib.Model.Display.OrderTroubleActivity
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderTroubleActivity"/>.
		/// </summary>
		public OrderTroubleActivity(): base()
		{
		}

		#endregion // Constructors


	} // class OrderTroubleActivity
} // namespace Unique.Lib.Model.ParentDisplay
