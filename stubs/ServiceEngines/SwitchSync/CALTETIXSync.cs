// Stand-in for the CALTETIX switch sync engine (WindowService.CALTETIXSwitchSync: talks to the switch's
// APIv91 SOAP service).
// Why it stays: a device conversation; only the sync interfaces are in the repository, the SOAP client
// cannot be built and the switch can't be had. This class does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.SwitchAPI.CALTETIX
{
    /// <summary>
    /// Stand-in: the CALTETIX switch sync is not part of this build.
    /// </summary>
    public class CALTETIXSync
    {
        /// <summary>
        /// Sets the model state's exception to say that the CALTETIX switch sync is not part of this build.
        /// </summary>
        public static void ManageSync(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The CALTETIX switch sync is not part of this build.");
        }
    }
}
