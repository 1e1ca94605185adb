/*
 * Subclasses the Display UserReferenceLastPassword under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserReferenceLastPassword

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserReferenceLastPassword : Unique.Lib.Model.Display.UserReferenceLastPassword
    {
        public UserReferenceLastPassword()
        {
        }
    }

    #endregion
}
