/*
 * Extends the Display UFSummaryProject with one collection of site associations, declared by a
 * ForeignKey attribute from GUID to UFSummaryProjectGUID.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UFSummaryProject

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UFSummaryProject : Unique.Lib.Model.Display.UFSummaryProject
    {
        /// <summary>
        /// Elements are the Display UFSummaryProjectSiteAssoc, not the ParentDisplay subclass of
        /// that name, because the type is fully qualified.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UFSummaryProjectSiteAssoc",
            TargetColumn = "UFSummaryProjectGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UFSummaryProjectSiteAssoc> UFSummaryProjectSiteAssocRecords { get; set; }

        public UFSummaryProject()
        {
        }
    }

    #endregion
}
