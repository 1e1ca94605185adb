// Stand-in for the Cisco registration sync engine (WindowService.CiscoRegistrationSync: reads the phones'
// registration state from the Cisco call manager's RIS service).
// Why it stays: a device conversation; the RIS SOAP client cannot be built and the call manager can't be
// had. This class does no work.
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
