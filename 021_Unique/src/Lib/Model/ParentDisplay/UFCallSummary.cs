/*
 * Re-declares the Display UFCallSummary under ParentDisplay with ExplicitColumns and DisplayModel,
 * adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFCallSummary

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFCallSummary : Unique.Lib.Model.Display.UFCallSummary
    {
        public UFCallSummary()
        {
        }
    }

    #endregion
}
