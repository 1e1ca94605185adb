//BillingAccountStatusByMostRecentDateApplied_Partial
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Inherits every member from the Display class of the same name and adds only the two class
    /// attributes.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountStatusByMostRecentDateApplied : Unique.Lib.Model.Display.BillingAccountStatusByMostRecentDateApplied
    {
    }
}
