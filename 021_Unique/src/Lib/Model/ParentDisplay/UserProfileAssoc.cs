/*
 * Re-declares the Display UserProfileAssoc under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserProfileAssoc

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserProfileAssoc : Unique.Lib.Model.Display.UserProfileAssoc
    {
        public UserProfileAssoc()
        {
        }
    }

    #endregion
}
