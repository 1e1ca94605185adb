// Stand-in for the standard directory sync engine (syncs the standard directory with the switches'
// directory numbers). No part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// Stand-in: the standard directory sync is not part of this build.
    /// </summary>
    public class SyncManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the standard directory sync is not part of this build.
        /// </summary>
        public static void ManageSync(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The standard directory sync is not part of this build.");
        }
    }
}
