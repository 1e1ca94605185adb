/*
 * Re-declares the Display UCECallTypeList under ParentDisplay with the ExplicitColumns and
 * DisplayModel attributes and adds nothing but an empty constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCECallTypeList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCECallTypeList : Unique.Lib.Model.Display.UCECallTypeList
    {
        public UCECallTypeList()
        {
        }
    }

    #endregion
}
