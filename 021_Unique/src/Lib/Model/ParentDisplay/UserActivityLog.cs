/*
 * Extends the Display UserActivityLog with four child collections, each declared by a ForeignKey
 * attribute from this log's GUID to a column in another table. Two target tables have underscored
 * names that differ from their element class names, and the primary-record collection uses the
 * ParentDisplay element type so each of its items can carry nested field details.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLog

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLog : Unique.Lib.Model.Display.UserActivityLog
    {
        /// <summary>
        /// Link from GUID to UserActivityLogFieldDetail.UserActivityLogGUID;
        /// UserActivityLogPrimaryRecord links the same table through
        /// UserActivityLogPrimaryRecordGUID instead.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserActivityLogFieldDetail",
            TargetColumn = "UserActivityLogGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogFieldDetail> UserActivityLogFieldDetailRecords { get; set; }
        
        /// <summary>
        /// Target table is User_Activity_Log_ModelState and its key column is LogGUID, not a name
        /// built from the class.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "User_Activity_Log_ModelState",
            TargetColumn = "LogGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogModelState> UserActivityLogModelStateRecords { get; set; }
        
        /// <summary>
        /// The element type is unqualified, so C# resolves it to
        /// ParentDisplay.UserActivityLogPrimaryRecord in this namespace before the using directive,
        /// giving each item its own field-detail collection.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "UserActivityLogPrimaryRecord",
            TargetColumn = "LogGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<UserActivityLogPrimaryRecord> UserActivityLogPrimaryRecordRecords { get; set; }
        
        /// <summary>
        /// Link from GUID to LogGUID in User_Activity_Log_RelatedGUID; elements are the Display
        /// type.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "GUID",
            TargetTable = "User_Activity_Log_RelatedGUID",
            TargetColumn = "LogGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UserActivityLogRelatedGUID> UserActivityLogRelatedGUIDRecords { get; set; }

        public UserActivityLog()
        {
        }
    }

    #endregion
}
