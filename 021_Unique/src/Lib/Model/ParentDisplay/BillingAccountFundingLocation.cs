//BillingAccountFundingLocation_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds to the Display funding location the funding rows that reference it.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingLocation : Unique.Lib.Model.Display.BillingAccountFundingLocation
    {
        /// <summary>
        /// Joins BillingAccountFunding on Payment_Location_GUID. The elements are the ParentDisplay
        /// funding subclass.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFunding", TargetColumn = "Payment_Location_GUID")]
        [Ignore]
        public IEnumerable<BillingAccountFunding> BillingAccountFundingRecords { get; set; }
    }
}
