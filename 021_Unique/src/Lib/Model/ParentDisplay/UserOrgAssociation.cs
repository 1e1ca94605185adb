/*
 * Re-declares the Display UserOrgAssociation under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserOrgAssociation

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserOrgAssociation : Unique.Lib.Model.Display.UserOrgAssociation
    {
        public UserOrgAssociation()
        {
        }
    }

    #endregion
}
