/*
 * Extends Display.LatePaymentNoticeMain with the actions and body rows that point at it; both
 * lists match on a NoticeTemplateGUID column.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class LatePaymentNoticeMain : Display.LatePaymentNoticeMain
    {
		/// <summary>
		/// LatePaymentActions rows whose NoticeTemplateGUID equals this GUID; elements are
		/// ParentDisplay.LatePaymentAction, each with its own history list.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentActions", TargetColumn = "NoticeTemplateGUID")]
        [Ignore]
		public IEnumerable<LatePaymentAction> LatePaymentActionRecords { get; set; }
		/// <summary>
		/// LatePaymentNoticeBody rows whose NoticeTemplateGUID equals this GUID.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "LatePaymentNoticeBody", TargetColumn = "NoticeTemplateGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.LatePaymentNoticeBody> LatePaymentNoticeBodyRecords { get; set; }
    }

}
