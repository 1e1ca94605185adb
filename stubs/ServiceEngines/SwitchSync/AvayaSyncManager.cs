// Stand-in for the Avaya data sync engine (reads the stations from the Avaya switch and syncs the
// standard set records). No part holds the engine; this class does no work.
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
