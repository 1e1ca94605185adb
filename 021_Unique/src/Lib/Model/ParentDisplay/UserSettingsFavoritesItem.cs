/*
 * Re-declares the Display UserSettingsFavoritesItem under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserSettingsFavoritesItem

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserSettingsFavoritesItem : Unique.Lib.Model.Display.UserSettingsFavoritesItem
    {
        public UserSettingsFavoritesItem()
        {
        }
    }

    #endregion
}
