/*
 * Subclasses the Display UserLookupActiveUser under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserLookupActiveUser

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserLookupActiveUser : Unique.Lib.Model.Display.UserLookupActiveUser
    {
        public UserLookupActiveUser()
        {
        }
    }

    #endregion
}
