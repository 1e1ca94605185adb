/*
 * Re-declares the Display UserProfileSiteMetadataSecurityLimit under ParentDisplay with
 * ExplicitColumns and DisplayModel, adding no members beyond an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserProfileSiteMetadataSecurityLimit

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserProfileSiteMetadataSecurityLimit : Unique.Lib.Model.Display.UserProfileSiteMetadataSecurityLimit
    {
        public UserProfileSiteMetadataSecurityLimit()
        {
        }
    }

    #endregion
}
