/*
 * Re-declares the Display UnofficialBillSummaryBySubscriber under ParentDisplay with
 * ExplicitColumns and DisplayModel, adding no members beyond an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UnofficialBillSummaryBySubscriber

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UnofficialBillSummaryBySubscriber : Unique.Lib.Model.Display.UnofficialBillSummaryBySubscriber
    {
        public UnofficialBillSummaryBySubscriber()
        {
        }
    }

    #endregion
}
