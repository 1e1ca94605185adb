/*
 * Re-declares the Display UserCertListBySite under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserCertListBySite

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserCertListBySite : Unique.Lib.Model.Display.UserCertListBySite
    {
        public UserCertListBySite()
        {
        }
    }

    #endregion
}
