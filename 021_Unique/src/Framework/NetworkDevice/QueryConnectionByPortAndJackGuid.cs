using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using LinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;
using LinkSchema = Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// Finds the network device port link (CrossNetworkDevicePort) of a connection (jack). 018
    /// Connectivity inserts a link when none comes back, updates it when its port differs from the
    /// chosen one and deletes it when the port is cleared.
    /// </summary>
    public static class QueryConnectionByPortAndJackGuid
    {
        /// <summary>
        /// The link of the cross connect crossConnectGuid; with matchPort the link must also name
        /// portGuid. Returns null when there is none. A connection with several links returns the
        /// one on portGuid when there is one, else the first.
        /// </summary>
        public static LinkDTO TryLoad(Guid portGuid, Guid crossConnectGuid, bool matchPort)
        {
            if (crossConnectGuid == Guid.Empty) return null;

            var links = CommonQuery<LinkDTO>.List(crossConnectGuid, LinkSchema.FdCrossConnectGUID);
            if (links == null || links.Count == 0) return null;

            LinkDTO onPort = links.FirstOrDefault(l => l.NetworkDevicePortGUID == portGuid);
            if (matchPort) return onPort;
            return onPort ?? links[0];
        }
    }
}
