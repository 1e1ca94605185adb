namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderTrouble.
	///
	/// Records all information related to a work order, both the order information as well as trouble resolution in the work queue.
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderTrouble : Unique.Lib.Model.Display.OrderTrouble
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrderTroubleAttachmentRecords, reference to OrderGUID, SqlTable=OrderTroubleAttachments
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTroubleAttachments", TargetColumn = "OrderGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OrderTroubleAttachment> OrderTroubleAttachmentRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrderTroubleMetricRecords, reference to OrderTroubleGUID, SqlTable=OrderTroubleMetrics
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTroubleMetrics", TargetColumn = "OrderTroubleGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.OrderTroubleMetric> OrderTroubleMetricRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.OrderTroubleWorkCenterAssocRecords, reference to OrderGUID, SqlTable=OrderTroubleWorkCenterAssoc
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "OrderTroubleWorkCenterAssoc", TargetColumn = "OrderGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<OrderTroubleWorkCenterAssoc> OrderTroubleWorkCenterAssocRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderTrouble"/>.
		/// </summary>
		public OrderTrouble(): base()
		{
		}

		#endregion // Constructors


	} // class OrderTrouble
} // namespace Unique.Lib.Model.ParentDisplay
