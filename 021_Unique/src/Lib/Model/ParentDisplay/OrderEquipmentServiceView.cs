namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderEquipmentServiceView.
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderEquipmentServiceView : Unique.Lib.Model.Display.OrderEquipmentServiceView
	{
		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderEquipmentServiceView"/>.
		/// </summary>
		public OrderEquipmentServiceView(): base()
		{
		}

		#endregion // Constructors


	} // class OrderEquipmentServiceView
} // namespace Unique.Lib.Model.ParentDisplay
