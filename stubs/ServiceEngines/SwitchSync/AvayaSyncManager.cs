// Stand-in for the Avaya data sync engine (WindowService.AvayaDataSync: reads the stations from the Avaya
// Communication Manager over SSH and syncs the standard set records).
// Why it stays: a device conversation (AvayaSwitchInstance.Connect); the first commit holds empty classes
// only and the switch can't be had. This class does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.StandardSets.Sync.Avaya
{
    /// <summary>
    /// Stand-in: the Avaya data sync is not part of this build.
    /// </summary>
    public class AvayaSyncManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the Avaya data sync is not part of this build.
        /// </summary>
        public static void DoAvayaDataSync(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The Avaya data sync is not part of this build.");
        }
    }
}
