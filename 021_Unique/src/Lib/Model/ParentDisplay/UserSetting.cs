/*
 * Derives ParentDisplay UserSetting from the Display class, marked ExplicitColumns and
 * DisplayModel, with no members added.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserSetting

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserSetting : Unique.Lib.Model.Display.UserSetting
    {
        public UserSetting()
        {
        }
    }

    #endregion
}
