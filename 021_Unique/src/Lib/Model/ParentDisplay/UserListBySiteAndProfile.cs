/*
 * Re-declares the Display UserListBySiteAndProfile under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserListBySiteAndProfile

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserListBySiteAndProfile : Unique.Lib.Model.Display.UserListBySiteAndProfile
    {
        public UserListBySiteAndProfile()
        {
        }
    }

    #endregion
}
