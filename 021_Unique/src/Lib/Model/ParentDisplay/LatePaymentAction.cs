/*
 * Extends Display.LatePaymentAction with its history rows, linked from this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class LatePaymentAction : Display.LatePaymentAction
    {
		/// <summary>
		/// LatePaymentActionHistory rows whose LatePaymentActionGUID equals this GUID; this class
		/// never fills it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentActionHistory", TargetColumn = "LatePaymentActionGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.LatePaymentActionHistory> LatePaymentActionHistoryRecords { get; set; }
    }

}
