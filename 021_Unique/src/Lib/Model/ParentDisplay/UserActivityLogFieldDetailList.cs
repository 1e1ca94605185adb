/*
 * Subclasses the Display UserActivityLogFieldDetailList under ParentDisplay, marked
 * ExplicitColumns and DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogFieldDetailList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogFieldDetailList : Unique.Lib.Model.Display.UserActivityLogFieldDetailList
    {
        public UserActivityLogFieldDetailList()
        {
        }
    }

    #endregion
}
