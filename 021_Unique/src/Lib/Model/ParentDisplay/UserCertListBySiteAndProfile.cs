/*
 * Re-declares the Display UserCertListBySiteAndProfile under ParentDisplay with ExplicitColumns
 * and DisplayModel, adding only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UserCertListBySiteAndProfile

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UserCertListBySiteAndProfile : Unique.Lib.Model.Display.UserCertListBySiteAndProfile
    {
        public UserCertListBySiteAndProfile()
        {
        }
    }

    #endregion
}
