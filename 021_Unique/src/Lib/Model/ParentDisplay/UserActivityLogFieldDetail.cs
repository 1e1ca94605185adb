/*
 * Subclasses the Display UserActivityLogFieldDetail under ParentDisplay, marked ExplicitColumns
 * and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogFieldDetail

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogFieldDetail : Unique.Lib.Model.Display.UserActivityLogFieldDetail
    {
        public UserActivityLogFieldDetail()
        {
        }
    }

    #endregion
}
