/*
 * Subclasses the Display UserActivityLogConversionTaskDetail under ParentDisplay, marked
 * ExplicitColumns and DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserActivityLogConversionTaskDetail

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserActivityLogConversionTaskDetail : Unique.Lib.Model.Display.UserActivityLogConversionTaskDetail
    {
        public UserActivityLogConversionTaskDetail()
        {
        }
    }

    #endregion
}
