//BillingAccountAddressView_Partial
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    /// <summary>
    /// Subclass of the Display view class, with the same two attributes and no members.
    /// </summary>
    [ExplicitColumns]
    [DisplayModel]
    public class BillingAccountAddressView : Unique.Lib.Model.Display.BillingAccountAddressView
    {
    }
}
