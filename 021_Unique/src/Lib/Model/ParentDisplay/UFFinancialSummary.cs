/*
 * Re-declares the Display UFFinancialSummary under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFFinancialSummary

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFFinancialSummary : Unique.Lib.Model.Display.UFFinancialSummary
    {
        public UFFinancialSummary()
        {
        }
    }

    #endregion
}
