/*
 * Re-declares the Display UserListByProfile under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserListByProfile

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserListByProfile : Unique.Lib.Model.Display.UserListByProfile
    {
        public UserListByProfile()
        {
        }
    }

    #endregion
}
