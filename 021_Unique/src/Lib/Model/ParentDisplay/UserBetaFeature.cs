/*
 * Re-declares the Display UserBetaFeature under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserBetaFeature

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserBetaFeature : Unique.Lib.Model.Display.UserBetaFeature
    {
        public UserBetaFeature()
        {
        }
    }

    #endregion
}
