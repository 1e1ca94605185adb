/*
 * Re-declares the Display UserDisplayCustomization under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserDisplayCustomization

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserDisplayCustomization : Unique.Lib.Model.Display.UserDisplayCustomization
    {
        public UserDisplayCustomization()
        {
        }
    }

    #endregion
}
