/*
 * Subclasses the Display UserActivityLogDeletedSetList under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogDeletedSetList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogDeletedSetList : Unique.Lib.Model.Display.UserActivityLogDeletedSetList
    {
        public UserActivityLogDeletedSetList()
        {
        }
    }

    #endregion
}
