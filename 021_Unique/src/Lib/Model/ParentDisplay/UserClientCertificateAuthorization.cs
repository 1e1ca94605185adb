/*
 * Re-declares the Display UserClientCertificateAuthorization under ParentDisplay with
 * ExplicitColumns and DisplayModel, adding no members beyond an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserClientCertificateAuthorization

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserClientCertificateAuthorization : Unique.Lib.Model.Display.UserClientCertificateAuthorization
    {
        public UserClientCertificateAuthorization()
        {
        }
    }

    #endregion
}
