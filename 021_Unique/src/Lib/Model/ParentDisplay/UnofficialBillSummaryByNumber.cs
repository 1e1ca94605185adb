/*
 * Re-declares the Display UnofficialBillSummaryByNumber under ParentDisplay with ExplicitColumns
 * and DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UnofficialBillSummaryByNumber

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UnofficialBillSummaryByNumber : Unique.Lib.Model.Display.UnofficialBillSummaryByNumber
    {
        public UnofficialBillSummaryByNumber()
        {
        }
    }

    #endregion
}
