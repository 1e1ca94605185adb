using System;
using System.Collections.Generic;
using Unique.SwitchAPI.Cisco.APIProxy;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// The changes a switch's change queue reports since the last sync, sorted for ChangeManager:
    /// phones added, phones updated, phones removed (by their uuid as the switch gives it) and changed
    /// gateways, whose phones are synced too.
    /// </summary>
    public class CiscoChangedSets
    {
        private readonly HashSet<Guid> _NewRecords = new HashSet<Guid>();
        private readonly HashSet<Guid> _UpdatedRecords = new HashSet<Guid>();
        private readonly HashSet<Guid> _Gateways = new HashSet<Guid>();

        public List<string> DeletedUuids { get; } = new List<string>();

        public int TotalChanges
        {
            get { return _NewRecords.Count + _UpdatedRecords.Count + DeletedUuids.Count + _Gateways.Count; }
        }

        public bool IsNewRecord(Guid cucmGuid) { return _NewRecords.Contains(cucmGuid); }
        public bool IsUpdatedRecord(Guid cucmGuid) { return _UpdatedRecords.Contains(cucmGuid); }
        public bool IsGatewayChange(Guid gatewayGuid) { return _Gateways.Contains(gatewayGuid); }

        /// <summary>
        /// Reads the changes of queue queueId from startChangeId on from the switch and sorts them.
        /// </summary>
        public static CiscoChangedSets GetChangedRecordsByQueueId(SwitchInstance mySwitch, string queueId, string startChangeId, List<string> objectList)
        {
            ListChangeRes result = mySwitch.AXLProxy.ListChange(queueId, startChangeId, objectList);
            CiscoChangedSets sets = new CiscoChangedSets();
            if (result.changes != null)
            {
                foreach (ListChangeChange change in result.changes)
                    sets.Add(change);
            }
            return sets;
        }

        /// <summary>
        /// A gateway change of any kind marks the gateway; a phone is added, updated ("u") or removed
        /// ("r") by its action ("a" adds).
        /// </summary>
        internal void Add(ListChangeChange change)
        {
            Guid uuid;
            Guid.TryParse(change.uuid, out uuid);
            if (string.Equals(change.type, "Gateway", StringComparison.OrdinalIgnoreCase))
            {
                _Gateways.Add(uuid);
                return;
            }
            switch ((change.action ?? string.Empty).ToLowerInvariant())
            {
                case "a":
                    _NewRecords.Add(uuid);
                    break;
                case "u":
                    _UpdatedRecords.Add(uuid);
                    break;
                case "r":
                    DeletedUuids.Add(change.uuid);
                    break;
            }
        }
    }
}
