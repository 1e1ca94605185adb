//BillingCertifiedBill_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds to the Display certified bill one child list: its billed history certification links.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingCertifiedBill : Unique.Lib.Model.Display.BillingCertifiedBill
    {
        /// <summary>
        /// Joins BilledHistoryCertifyAssoc on BillCertifyGUID. It stays null until assigned.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BilledHistoryCertifyAssoc", TargetColumn = "BillCertifyGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BilledHistoryCertifyAssoc> BilledHistoryCertifyAssocRecords { get; set; }
    }
}
