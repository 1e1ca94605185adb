/*
 * Re-declares the Display UFAdjustmentSummary under ParentDisplay with ExplicitColumns and
 * DisplayModel and adds only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFAdjustmentSummary

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFAdjustmentSummary : Unique.Lib.Model.Display.UFAdjustmentSummary
    {
        public UFAdjustmentSummary()
        {
        }
    }

    #endregion
}
