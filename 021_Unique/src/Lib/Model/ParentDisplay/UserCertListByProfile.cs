/*
 * Re-declares the Display UserCertListByProfile under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserCertListByProfile

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserCertListByProfile : Unique.Lib.Model.Display.UserCertListByProfile
    {
        public UserCertListByProfile()
        {
        }
    }

    #endregion
}
