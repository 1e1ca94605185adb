/*
 * Subclasses the Display UserActivityLogModelState under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogModelState

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogModelState : Unique.Lib.Model.Display.UserActivityLogModelState
    {
        public UserActivityLogModelState()
        {
        }
    }

    #endregion
}
