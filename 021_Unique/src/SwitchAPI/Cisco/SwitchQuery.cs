// Stand-in for the device: the Unified CM's AXL and real-time (RIS) queries. Their request and
// response contracts are not in the repository (021 APIProxy ListPhoneReq/ListPhoneRes are empty),
// so each query reports that the switch can't be reached. Kept in 021 because CiscoList, which
// calls it, is built here.
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// Stand-in (device): the phone queries asked of a Unified CM switch.
    /// </summary>
    public static class SwitchQuery
    {
        private static UniqueException CannotReach(SwitchInstance mySwitch)
        {
            return new UniqueException("The switch '" + mySwitch.Name + "' can't be reached: its AXL phone query is a device conversation that this build does not hold.");
        }

        public static List<SwitchPhoneListQueryRecord> QueryPhoneListForSync(SwitchInstance mySwitch, ref bool verifyGatewayFound)
        {
            throw CannotReach(mySwitch);
        }

        public static List<SwitchPhoneListQueryRecord> GetPhoneListUnfiltered(SwitchInstance mySwitch)
        {
            throw CannotReach(mySwitch);
        }

        public static string GetPhoneIPAddress(SwitchInstance mySwitch, string deviceName)
        {
            throw CannotReach(mySwitch);
        }
    }
}
