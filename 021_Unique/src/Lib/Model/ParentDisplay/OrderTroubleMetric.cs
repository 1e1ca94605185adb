namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderTroubleMetric.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderTroubleMetric : Unique.Lib.Model.Display.OrderTroubleMetric
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderTroubleMetric"/>.
		/// </summary>
		public OrderTroubleMetric(): base()
		{
		}

		#endregion // Constructors


	} // class OrderTroubleMetric
} // namespace Unique.Lib.Model.ParentDisplay
