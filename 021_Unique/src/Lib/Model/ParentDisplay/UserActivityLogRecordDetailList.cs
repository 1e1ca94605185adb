/*
 * Subclasses the Display UserActivityLogRecordDetailList under ParentDisplay, marked
 * ExplicitColumns and DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogRecordDetailList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogRecordDetailList : Unique.Lib.Model.Display.UserActivityLogRecordDetailList
    {
        public UserActivityLogRecordDetailList()
        {
        }
    }

    #endregion
}
