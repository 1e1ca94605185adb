/*
 * Subclasses the Display UserActivityLogRecordList under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogRecordList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogRecordList : Unique.Lib.Model.Display.UserActivityLogRecordList
    {
        public UserActivityLogRecordList()
        {
        }
    }

    #endregion
}
