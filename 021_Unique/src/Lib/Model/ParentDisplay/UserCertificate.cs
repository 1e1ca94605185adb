/*
 * Re-declares the Display UserCertificate under ParentDisplay with ExplicitColumns and
 * DisplayModel, adding only an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserCertificate

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserCertificate : Unique.Lib.Model.Display.UserCertificate
    {
        public UserCertificate()
        {
        }
    }

    #endregion
}
