// Stand-in for the Avaya SIP registration sync (Unique.SwitchAPI.Avaya.AvayaSipSync, a first-commit class
// of 021 that is left out of its build: it needs the Session Manager API client, which no part holds).
// The service calls this stand-in instead; it does no work.
using Unique.Utilities;

namespace Unique.SwitchAPI.Avaya
{
    /// <summary>
    /// Stand-in for AvayaSipSync.DoAllAvayaSipSyncs: the Avaya SIP sync is not part of this build.
    /// </summary>
    public class AvayaSipSyncStandIn
    {
        /// <summary>
        /// Sets the model state's exception to say that the Avaya SIP sync is not part of this build.
        /// </summary>
        public static void DoAllAvayaSipSyncs(ModelState ms)
        {
            ms.Exception = new UniqueException("The Avaya SIP sync is not part of this build.");
        }
    }
}
