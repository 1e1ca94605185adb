// Stand-in for the Cisco registration sync engine (reads the phones' registration state from the Cisco
// call manager). No part holds the engine; this class does no work.
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// Stand-in: the Cisco registration sync is not part of this build.
    /// </summary>
    public class CiscoRegistrationSync
    {
        /// <summary>
        /// Sets the model state's exception to say that the Cisco registration sync is not part of this build.
        /// </summary>
        public static void DoSync(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The Cisco registration sync is not part of this build.");
        }
    }
}
