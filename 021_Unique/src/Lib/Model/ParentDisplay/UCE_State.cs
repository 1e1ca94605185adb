/*
 * Extends the Display UCE_State with a UCE_Event collection whose declared link uses SwitchGUID
 * rather than the row's GUID.
 */
namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;

    #region Unique.Lib.Model.ParentDisplay.UCE_State

    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class UCE_State : Unique.Lib.Model.Display.UCE_State
    {
        /// <summary>
        /// Both ends of this link name SwitchGUID, so matching goes by the switch key held on each
        /// row and not by the state's own GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(
            SourceColumn = "SwitchGUID",
            TargetTable = "UCE_Events",
            TargetColumn = "SwitchGUID")]
        [Unique.Lib.NPoco.Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_Event> UCE_EventRecords { get; set; }

        public UCE_State()
        {
        }
    }

    #endregion
}
