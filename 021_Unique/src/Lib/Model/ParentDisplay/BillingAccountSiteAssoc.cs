//BillingAccountSiteAssoc_Partial
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Adds no members to the Display site association, only the two attributes.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountSiteAssoc : Unique.Lib.Model.Display.BillingAccountSiteAssoc
    {
    }
}
