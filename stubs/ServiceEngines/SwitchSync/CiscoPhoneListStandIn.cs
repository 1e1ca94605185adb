// Stand-in for the Cisco phone sync's switch queries: reading the phone list from the call manager
// (021 SwitchAPI/Cisco/CiscoList.cs, left out: it needs CiscoDataAccess and SwitchQuery over the AXL
// client) and removing from CAIRS the phones deleted on the call manager. No part holds the engine;
// these classes do no work. If 021's CiscoList.cs is ever built, this CiscoList goes.
using Unique.Framework.Security.Model;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// Stand-in: the Cisco phone list query is not part of this build (018 CiscoSync's list actions).
    /// </summary>
    public class CiscoList
    {
        /// <summary>
        /// Sets the model state's exception to say that the Cisco phone list query is not part of this build.
        /// </summary>
        public static void ListSyncQuery(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The Cisco phone list query is not part of this build.");
        }

        /// <summary>
        /// Sets the model state's exception to say that the Cisco phone list query is not part of this build.
        /// </summary>
        public static void ListSyncQueryUnfiltered(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The Cisco phone list query is not part of this build.");
        }
    }
}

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
