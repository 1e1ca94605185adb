// Stand-in (device) for removing from CAIRS the phones deleted on the call manager: it compares the
// stored phones with the switch's phone list, an AXL conversation with the switch that this build
// does not hold. (The phone list itself is 021 SwitchAPI/Cisco/CiscoList.cs.)
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.Framework.StandardSets.Cisco
{
    /// <summary>
    /// Stand-in: removing the phones deleted on the call manager is not part of this build
    /// (018 CiscoPhone and CiscoCtiPhone delete actions).
    /// </summary>
    public class RemoveDeletedPhoneManager
    {
        /// <summary>
        /// Sets the model state's exception to say that the Cisco phone removal sync is not part of this build.
        /// </summary>
        public static void RemoveDeletedCiscoPhones(ModelState p_modelState, UserPrivileges p_user)
        {
            p_modelState.Exception = new UniqueException("The Cisco phone removal sync is not part of this build.");
        }

        /// <summary>
        /// Sets the model state's exception to say that the Cisco phone removal sync is not part of this build.
        /// </summary>
        public static void RemoveDeletedCiscoCtiPhones(ModelState p_modelState, UserPrivileges p_user)
        {
            p_modelState.Exception = new UniqueException("The Cisco phone removal sync is not part of this build.");
        }
    }
}
