//BillingAccountFundingType_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds to the Display funding type the funding rows of that type.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountFundingType : Unique.Lib.Model.Display.BillingAccountFundingType
    {
        /// <summary>
        /// Joins BillingAccountFunding on Payment_Type_GUID, with ParentDisplay elements.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountFunding", TargetColumn = "Payment_Type_GUID")]
        [Ignore]
        public IEnumerable<BillingAccountFunding> BillingAccountFundingRecords { get; set; }
    }
}
