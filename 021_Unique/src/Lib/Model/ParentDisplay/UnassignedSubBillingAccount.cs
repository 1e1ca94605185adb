/*
 * Re-declares the Display UnassignedSubBillingAccount under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UnassignedSubBillingAccount

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UnassignedSubBillingAccount : Unique.Lib.Model.Display.UnassignedSubBillingAccount
    {
        public UnassignedSubBillingAccount()
        {
        }
    }

    #endregion
}
