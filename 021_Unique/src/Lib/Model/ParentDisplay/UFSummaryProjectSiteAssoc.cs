/*
 * Subclasses the Display UFSummaryProjectSiteAssoc under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor added.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFSummaryProjectSiteAssoc

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFSummaryProjectSiteAssoc : Unique.Lib.Model.Display.UFSummaryProjectSiteAssoc
    {
        public UFSummaryProjectSiteAssoc()
        {
        }
    }

    #endregion
}
