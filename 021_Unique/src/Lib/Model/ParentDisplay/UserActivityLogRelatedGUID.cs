/*
 * Subclasses the Display UserActivityLogRelatedGUID under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogRelatedGUID

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogRelatedGUID : Unique.Lib.Model.Display.UserActivityLogRelatedGUID
    {
        public UserActivityLogRelatedGUID()
        {
        }
    }

    #endregion
}
