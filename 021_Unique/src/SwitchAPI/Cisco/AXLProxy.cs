// Stand-in for the device: the Unified CM's AXL change queue (listChange). The conversation itself
// stops at the switch, which can't be reached from this build, so each call reports that. Kept in 021
// because ChangeManager and CiscoChangedSets, which call it, are built here.
using System.Collections.Generic;
using Unique.SwitchAPI.Cisco.APIProxy;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// Stand-in (device): the AXL calls a Cisco sync makes of its switch.
    /// </summary>
    public class AXLProxy
    {
        private readonly SwitchInstance m_switch;

        public AXLProxy(SwitchInstance mySwitch)
        {
            m_switch = mySwitch;
        }

        /// <summary>
        /// Where the switch's change queue stands (listChange with no start change id). objectList
        /// names the object types to track; null tracks every type.
        /// </summary>
        public ListChangeQueue ListChangeGetQueueInformationOnly(List<string> objectList)
        {
            return ListChange(null, null, objectList).queueInfo;
        }

        /// <summary>
        /// The changes of queue queueId from startChangeId on (listChange).
        /// </summary>
        public ListChangeRes ListChange(string queueId, string startChangeId, List<string> objectList)
        {
            throw new UniqueException("The switch '" + m_switch.Name + "' can't be reached: its AXL change queue is a device conversation that this build does not hold.");
        }
    }
}
