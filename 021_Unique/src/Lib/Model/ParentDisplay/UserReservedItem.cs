/*
 * Re-declares the Display UserReservedItem under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserReservedItem

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserReservedItem : Unique.Lib.Model.Display.UserReservedItem
    {
        public UserReservedItem()
        {
        }
    }

    #endregion
}
