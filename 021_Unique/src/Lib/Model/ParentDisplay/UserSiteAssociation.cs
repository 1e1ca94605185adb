/*
 * Re-declares the Display UserSiteAssociation under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserSiteAssociation

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserSiteAssociation : Unique.Lib.Model.Display.UserSiteAssociation
    {
        public UserSiteAssociation()
        {
        }
    }

    #endregion
}
