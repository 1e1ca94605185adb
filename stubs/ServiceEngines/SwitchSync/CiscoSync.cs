// Stand-in for the Cisco phone sync engine (WindowService.CiscoSwitchSync / CiscoChangesOnlySwitchSync:
// reads the phones from the Cisco call manager through its AXL service and syncs them with the CAIRS
// records).
// Why it stays: a device conversation (ChangeManager -> AXLProxy); the first commit's parts
// (CiscoSyncPhoneComparison.cs, ChangeManager.cs) wait on classes no part holds, and the call manager
// can't be had. This class does no work.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// Stand-in: the Cisco switch sync is not part of this build.
    /// </summary>
    public class CiscoSync
    {
        /// <summary>
        /// Sets the model state's exception to say that the Cisco switch sync is not part of this build.
        /// </summary>
        public static void ManageSync(ModelState p_modelState, UserPrivileges p_userPrivileges)
        {
            p_modelState.Exception = new UniqueException("The Cisco switch sync is not part of this build.");
        }
    }
}
