/*
 * Save and Disconnect both begin with ReadData, which requires a port or jack on each side, and
 * then let SplitJackAndPort choose the table. A jack with a port works on a CrossNetworkDevicePort
 * row; two ports work on a NetworkDeviceConnection row. Save passes each port through
 * LoadUsablePort before inserting, while Disconnect only looks for the exact row joining the two
 * sides. Their checks throw UniqueException before the insert or delete, and both end in
 * ReturnReloaded, which replaces "Data" with the sides read again.
 */
using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.NetworkDevicePort;
using Unique.Utilities;
using ConnectionDTO = Unique.DTO.Table.NetworkDeviceConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef;
using LinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;
using LinkSchema = Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef;
using PortDTO = Unique.DTO.Table.NetworkDevicePort.DTOBasic;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// Saves and removes the connection of the connection screen ("Data": a PortConnectionModel
    /// with a port or jack on its access and on its trunk side). Two ports make a
    /// NetworkDeviceConnection row (TrunkPortGUID, AccessPortGUID); a jack and a port make a
    /// CrossNetworkDevicePort row (the jack's CrossConnectGUID, the NetworkDevicePortGUID). On
    /// success "Data" holds both sides read again, so the screen shows them as they now are.
    /// </summary>
    public static class SaveManager
    {
        /// <summary>"NetworkDevicePort.UPDATE.Connection".</summary>
        public static void Save(ModelState p_modelState)
        {
            var data = ReadData(p_modelState);
            var access = data.Access.Port;
            var trunk = data.Trunk.Port;
            // Compare matches key and record type, so a port and a jack that happen to share a
            // GUID are not treated as the same record.
            if (access.Compare(trunk)) throw new UniqueException("A port or jack cannot be connected to itself.");

            NetworkDropModel jack, port;
            if (SplitJackAndPort(access, trunk, out jack, out port))
            {
                // With no side given, FitsSide accepts any mode, so the trunk check on the next
                // line is what limits a jack's port to Access, Mixed or Patch; Unknown is already
                // refused inside LoadUsablePort.
                var portDTO = LoadUsablePort(port, null);
                if ((PortMode)portDTO.DevicePortMode == PortMode.Trunk)
                    throw new UniqueException("Port " + portDTO.DevicePortNumber + " is a trunk port: a jack connects to an access, mixed or patch port.");
                // A jack takes a single link: any CrossNetworkDevicePort row on its
                // CrossConnectGUID blocks a new one, whatever port it names. The port itself was
                // already checked by IsConnected.
                if (CommonQuery<LinkDTO>.Count(jack.Key, LinkSchema.FdCrossConnectGUID) > 0)
                    throw new UniqueException("The jack is already connected to a port. Disconnect it first.");
                CommonTableQuery<LinkDTO>.Insert(new LinkDTO
                {
                    GUID = Guid.NewGuid(),
                    CrossConnectGUID = jack.Key,
                    NetworkDevicePortGUID = portDTO.GUID,
                    JackPortNumber = 1,
                });
            }
            else
            {
                // Each port is checked against its own side, so a Trunk port on the access side is
                // refused, while a Mixed or Patch port fits either side.
                var accessDTO = LoadUsablePort(access, PortMode.Access);
                var trunkDTO = LoadUsablePort(trunk, PortMode.Trunk);
                // The types are compared only when both ports have one; a port without a
                // PortTypeGUID can connect to a port of any type.
                if (accessDTO.PortTypeGUID.HasValue && trunkDTO.PortTypeGUID.HasValue && accessDTO.PortTypeGUID != trunkDTO.PortTypeGUID)
                    throw new UniqueException("Ports of different types cannot be connected to each other.");
                CommonTableQuery<ConnectionDTO>.Insert(new ConnectionDTO
                {
                    GUID = Guid.NewGuid(),
                    TrunkPortGUID = trunkDTO.GUID,
                    AccessPortGUID = accessDTO.GUID,
                });
            }

            // The reload runs after the insert, so a side whose record has gone makes Describe
            // throw even though the row was written.
            ReturnReloaded(p_modelState, data);
        }

        /// <summary>"NetworkDevicePort.DELETE.Disconnect": removes the connection between the two sides.</summary>
        public static void Disconnect(ModelState p_modelState)
        {
            var data = ReadData(p_modelState);
            var access = data.Access.Port;
            var trunk = data.Trunk.Port;

            NetworkDropModel jack, port;
            if (SplitJackAndPort(access, trunk, out jack, out port))
            {
                // The link must name both the jack and this port; a link from the jack to a
                // different port counts as not connected.
                var link = CommonQuery<LinkDTO>.List(jack.Key, LinkSchema.FdCrossConnectGUID).FirstOrDefault(l => l.NetworkDevicePortGUID == port.Key);
                if (link == null) throw new UniqueException("The jack is not connected to this port.");
                using (var cmdDelete = new StandardDeleteSingle<LinkDTO>())
                {
                    cmdDelete.Delete(link.GUID);
                }
            }
            else
            {
                // Only a row with the access side's port as AccessPortGUID and the trunk side's
                // port as TrunkPortGUID matches; the same two ports stored in the opposite roles
                // do not.
                var connection = CommonQuery<ConnectionDTO>.List(access.Key, ConnectionSchema.FdAccessPortGUID).FirstOrDefault(c => c.TrunkPortGUID == trunk.Key);
                if (connection == null) throw new UniqueException("The access port is not connected to this trunk port.");
                CommonTableQuery<ConnectionDTO>.Delete(connection);
            }

            ReturnReloaded(p_modelState, data);
        }

        private static PortConnectionModel ReadData(ModelState p_modelState)
        {
            // A missing "Data" entry, or one of another type, becomes null here and is caught by
            // the check below.
            var data = p_modelState.HashTable["Data"] as PortConnectionModel;
            var access = data?.Access?.Port;
            var trunk = data?.Trunk?.Port;
            if (access == null || trunk == null) throw new UniqueException("Please select the access and the trunk port or jack of the connection.");
            // This keeps level rows such as a building or a device from being sent as a side.
            if (!IsPortOrJack(access) || !IsPortOrJack(trunk)) throw new UniqueException("Each side of a connection must be a port or a jack.");
            return data;
        }

        private static bool IsPortOrJack(NetworkDropModel item)
        {
            return item.RecordType == PortDrilldownLoader.PortRecordType || item.RecordType == PortDrilldownLoader.CrossConnectRecordType;
        }

        /// <summary>True when one side is a jack and the other a port; two jacks cannot be connected.</summary>
        private static bool SplitJackAndPort(NetworkDropModel access, NetworkDropModel trunk, out NetworkDropModel jack, out NetworkDropModel port)
        {
            bool accessIsJack = access.RecordType == PortDrilldownLoader.CrossConnectRecordType;
            bool trunkIsJack = trunk.RecordType == PortDrilldownLoader.CrossConnectRecordType;
            if (accessIsJack && trunkIsJack) throw new UniqueException("Two jacks cannot be connected: one side must be a network device port.");
            // For example, a jack on the access side and a port on the trunk side give jack =
            // access, port = trunk and true; two ports give two nulls and false, and the callers
            // then use access and trunk directly.
            jack = accessIsJack ? access : trunkIsJack ? trunk : null;
            port = accessIsJack ? trunk : trunkIsJack ? access : null;
            return jack != null;
        }

        /// <summary>
        /// The port, refused when it is not working, reserved, of unknown mode, of a mode that
        /// cannot take the side, or already connected.
        /// </summary>
        private static PortDTO LoadUsablePort(NetworkDropModel port, PortMode? side)
        {
            var dto = CommonQuery<PortDTO>.TrySingle(port.Key);
            // The message uses the screen's Text because there is no record left to name the port
            // from.
            if (dto == null) throw new UniqueException("The port " + port.Text + " no longer exists.");
            string name = "Port " + dto.DevicePortNumber;
            if (!dto.DevicePortIsWorking) throw new UniqueException(name + " is not working.");
            if (dto.DevicePortIsReserved) throw new UniqueException(name + " is reserved.");
            if ((PortMode)dto.DevicePortMode == PortMode.Unknown) throw new UniqueException(name + " has an unknown port mode and cannot be used in a connection.");
            if (!PortDrilldownLoader.FitsSide(dto.DevicePortMode, side)) throw new UniqueException(name + " is a " + (PortMode)dto.DevicePortMode + " port and cannot be the " + side + " side.");
            // IsConnected counts both connection roles and jack links, so a port can hold at most
            // one connection of any kind.
            if (PortDrilldownLoader.IsConnected(dto.GUID)) throw new UniqueException(name + " is already connected. Disconnect it first.");
            return dto;
        }

        private static void ReturnReloaded(ModelState p_modelState, PortConnectionModel data)
        {
            var reloaded = new PortConnectionModel();
            // Each side is reloaded with the record type the screen sent, so a jack comes back as
            // a jack row under its building and a port under its device.
            reloaded.Access.Port = PortDrilldownLoader.Describe(data.Access.Port.RecordType, data.Access.Port.Key);
            reloaded.Trunk.Port = PortDrilldownLoader.Describe(data.Trunk.Port.RecordType, data.Trunk.Port.Key);
            p_modelState.HashTable["Data"] = reloaded;
        }
    }
}
