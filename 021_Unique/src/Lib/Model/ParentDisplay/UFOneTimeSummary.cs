/*
 * Re-declares the Display UFOneTimeSummary under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFOneTimeSummary

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFOneTimeSummary : Unique.Lib.Model.Display.UFOneTimeSummary
    {
        public UFOneTimeSummary()
        {
        }
    }

    #endregion
}
