//BillingAccountFundingMethod_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds to the Display funding method the funding rows that use it.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingMethod : Unique.Lib.Model.Display.BillingAccountFundingMethod
    {
        /// <summary>
        /// Joins BillingAccountFunding on Payment_Method_GUID, with ParentDisplay funding elements.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFunding", TargetColumn = "Payment_Method_GUID")]
        [Ignore]
        public IEnumerable<BillingAccountFunding> BillingAccountFundingRecords { get; set; }
    }
}
