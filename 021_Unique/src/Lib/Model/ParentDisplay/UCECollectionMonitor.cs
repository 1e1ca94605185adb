/*
 * Wraps the Display UCECollectionMonitor as a ParentDisplay type marked ExplicitColumns and
 * DisplayModel; its only member is an empty parameterless constructor.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCECollectionMonitor

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCECollectionMonitor : Unique.Lib.Model.Display.UCECollectionMonitor
    {
        public UCECollectionMonitor()
        {
        }
    }

    #endregion
}
