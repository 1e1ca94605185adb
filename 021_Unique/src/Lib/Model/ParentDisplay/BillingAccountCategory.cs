//BillingAccountCategory_Partial
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds one child list to Display.BillingAccountCategory: the accounts that belong to this
    /// category.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountCategory : Unique.Lib.Model.Display.BillingAccountCategory
    {
        /// <summary>
        /// BillingAccount is unqualified, so it is the ParentDisplay subclass, and each account
        /// also carries its own child collections. The join is on CategoryGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccount", TargetColumn = "CategoryGUID")]
        [Ignore]
        public IEnumerable<BillingAccount> BillingAccountRecords { get; set; }
    }
}
