/*
 * Subclasses the Display UCECallDialRateZoneList in the ParentDisplay namespace, tagged
 * ExplicitColumns and DisplayModel, and adds only an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCECallDialRateZoneList

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCECallDialRateZoneList : Unique.Lib.Model.Display.UCECallDialRateZoneList
    {
        public UCECallDialRateZoneList()
        {
        }
    }

    #endregion
}
