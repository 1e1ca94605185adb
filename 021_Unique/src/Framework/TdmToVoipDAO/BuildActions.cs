using System;
using Unique.Lib.Model.Display;

namespace Unique.Framework.TdmToVoipDAO
{
    /// <summary>
    /// Writes of the TDM to VoIP conversion.
    /// </summary>
    public static class BuildActions
    {
        /// <summary>
        /// Hands a converted set the TDM set's facilities: the TDM set's assignment, already pointed
        /// at the VoIP set by the caller, is saved, and the assignment the VoIP set had before
        /// (oldAssignmentGuid) is deleted. Nothing is deleted when there was no old assignment or it
        /// is the same record.
        /// </summary>
        public static void DoAssignmentSwapAndDelete(Assignment newAssignment, Guid oldAssignmentGuid)
        {
            newAssignment.Update();
            if (oldAssignmentGuid == Guid.Empty || oldAssignmentGuid == newAssignment.GUID) return;
            Assignment.Delete("WHERE GUID = @0", oldAssignmentGuid);
        }
    }
}
