/*
 * Derives a ParentDisplay UCE_Event from the Display class of that name, marked ExplicitColumns
 * and DisplayModel, with no members added.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_Event

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_Event : Unique.Lib.Model.Display.UCE_Event
    {
        public UCE_Event()
        {
        }
    }

    #endregion
}
