/*
 * Extends the Display UserActivityLogConversionTask with one detail collection, declared by a
 * ForeignKey attribute from GUID to UserActivityLogConversionTaskGUID in the detail table.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogConversionTask

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogConversionTask : Unique.Lib.Model.Display.UserActivityLogConversionTask
    {
        /// <summary>
        /// Elements are the fully qualified Display detail class, so the ParentDisplay subclass is
        /// not used; the empty constructor leaves this null.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserActivityLogConversionTaskDetail",
            TargetColumn = "UserActivityLogConversionTaskGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogConversionTaskDetail> UserActivityLogConversionTaskDetailRecords { get; set; }

        public UserActivityLogConversionTask()
        {
        }
    }

    #endregion
}
