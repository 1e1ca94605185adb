/*
 * Re-declares the Display UnofficialAccountBillingListView under ParentDisplay with
 * ExplicitColumns and DisplayModel, adding no members beyond an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UnofficialAccountBillingListView

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UnofficialAccountBillingListView : Unique.Lib.Model.Display.UnofficialAccountBillingListView
    {
        public UnofficialAccountBillingListView()
        {
        }
    }

    #endregion
}
