/*
 * Extends the Display UserActivityLogPrimaryRecord with field details linked by a ForeignKey
 * attribute from GUID to UserActivityLogPrimaryRecordGUID.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogPrimaryRecord

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogPrimaryRecord : Unique.Lib.Model.Display.UserActivityLogPrimaryRecord
    {
        /// <summary>
        /// Same table that UserActivityLog links through UserActivityLogGUID; here rows are matched
        /// on the primary-record key, and the empty constructor leaves this null.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserActivityLogFieldDetail",
            TargetColumn = "UserActivityLogPrimaryRecordGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogFieldDetail> UserActivityLogFieldDetailRecords { get; set; }

        public UserActivityLogPrimaryRecord()
        {
        }
    }

    #endregion
}
