/*
 * Re-declares the Display UserListBySite under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserListBySite

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserListBySite : Unique.Lib.Model.Display.UserListBySite
    {
        public UserListBySite()
        {
        }
    }

    #endregion
}
