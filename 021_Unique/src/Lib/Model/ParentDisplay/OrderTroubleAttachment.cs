namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderTroubleAttachment.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderTroubleAttachment : Unique.Lib.Model.Display.OrderTroubleAttachment
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderTroubleAttachment"/>.
		/// </summary>
		public OrderTroubleAttachment(): base()
		{
		}

		#endregion // Constructors


	} // class OrderTroubleAttachment
} // namespace Unique.Lib.Model.ParentDisplay
