//BillingAccountFunding_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds two child lists to Display.BillingAccountFunding. This subclass is the element type
    /// that account, location, method and type lists in this namespace resolve to.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFunding : Unique.Lib.Model.Display.BillingAccountFunding
    {
        /// <summary>
        /// Holds FundingDocument rows joined on BillingAccountFundingGUID. It stays null until
        /// assigned.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "FundingDocument", TargetColumn = "BillingAccountFundingGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.FundingDocument> FundingDocumentRecords { get; set; }

        /// <summary>
        /// Uses the same BillingPaymenetAssoc table as the account's list, but joins here on
        /// BillingAccountFundingGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingPaymenetAssoc", TargetColumn = "BillingAccountFundingGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingPaymentAssoc> BillingPaymentAssocRecords { get; set; }
    }
}
