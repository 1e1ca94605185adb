/*
 * Subclasses the Display UserActivityLogList under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogList : Unique.Lib.Model.Display.UserActivityLogList
    {
        public UserActivityLogList()
        {
        }
    }

    #endregion
}
