// Stand-in for the legacy-to-standard record sync engine (WindowService.LegacyToStandardRecordSync:
// copies the legacy set records into the standard set records).
// Why it stays: the mapping from legacy sets to standard sets is written nowhere (013's Cisco repair that
// would use it is left out, its converter absent), so it cannot be worked out. This class does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.StandardSets.Sync.LegacyToStandardSync
{
    /// <summary>
    /// Stand-in: the legacy to standard record sync is not part of this build.
    /// </summary>
    public class LegacyToStandardSync
    {
        /// <summary>
        /// Sets the model state's exception to say that the legacy to standard record sync is not part of this build.
        /// </summary>
        public static void DoSync(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The legacy to standard record sync is not part of this build.");
        }
    }
}
