/*
 * Subclasses the Display UCE_ZoneTime under ParentDisplay, marked ExplicitColumns and
 * DisplayModel, with no members added.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_ZoneTime

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_ZoneTime : Unique.Lib.Model.Display.UCE_ZoneTime
    {
        public UCE_ZoneTime()
        {
        }
    }

    #endregion
}
