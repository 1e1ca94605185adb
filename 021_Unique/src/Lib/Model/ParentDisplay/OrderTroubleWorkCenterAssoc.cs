namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.OrderTroubleWorkCenterAssoc.
	///
	/// Records metrics for each workcenter passed through during the assignment.  Needed by the Operator DSN Selection list to display the
	/// ! workcenter of each row and also this meant to record nodes visited for analytics
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class OrderTroubleWorkCenterAssoc : Unique.Lib.Model.Display.OrderTroubleWorkCenterAssoc
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.WorkCenterMetricRecords, reference to OrderTroubleWorkCenterAssocGUID, SqlTable=WorkCenterMetrics
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "WorkCenterMetrics", TargetColumn = "OrderTroubleWorkCenterAssocGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.WorkCenterMetric> WorkCenterMetricRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.OrderTroubleWorkCenterAssoc"/>.
		/// </summary>
		public OrderTroubleWorkCenterAssoc(): base()
		{
		}

		#endregion // Constructors


	} // class OrderTroubleWorkCenterAssoc
} // namespace Unique.Lib.Model.ParentDisplay
