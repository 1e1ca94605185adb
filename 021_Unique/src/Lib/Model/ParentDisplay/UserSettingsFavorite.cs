/*
 * Re-declares the Display UserSettingsFavorite under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserSettingsFavorite

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserSettingsFavorite : Unique.Lib.Model.Display.UserSettingsFavorite
    {
        public UserSettingsFavorite()
        {
        }
    }

    #endregion
}
