using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using ConnectionDTO = Unique.DTO.Table.NetworkDeviceConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.NetworkDeviceConnection.SchemaDef;
using LinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;
using LinkSchema = Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef;
using PortTypeDTO = Unique.DTO.Table.NetworkDevicePortType.DTOBasic;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// Server side of the network connection screens (018 NetworkDevicePort's custom actions): the
    /// connections of a port or jack and the port types.
    /// </summary>
    public static class ConnectionDrillDownLoader
    {
        /// <summary>
        /// "NetworkDevicePort.LIST.ForConnection": the ports and jacks connected to the port or jack
        /// "CustomValueRaw" (each with its levels as Parent), as "ReturnValue".
        /// </summary>
        public static void LoadData(ModelState p_modelState)
        {
            var item = ReadItem(p_modelState);
            var others = FindConnections(item).Select(c => c.Access.Port.Compare(item) ? c.Trunk.Port : c.Access.Port);
            p_modelState.HashTable["ReturnValue"] = new ObservableCollection<NetworkDropModel>(others);
        }

        /// <summary>
        /// "NetworkDevicePort.LIST.LoadConnectionDetail": the connection of the port or jack
        /// "CustomValueRaw" as a PortConnectionModel (its access and its trunk side), as
        /// "ReturnValue"; null when it is not connected.
        /// </summary>
        public static void LoadSingle(ModelState p_modelState)
        {
            p_modelState.HashTable["ReturnValue"] = FindConnections(ReadItem(p_modelState)).FirstOrDefault();
        }

        /// <summary>
        /// "NetworkDevicePort.LIST.PortType": the port types (NetworkDevicePortType) by name, as
        /// NetworkDropModel items in "ReturnValue".
        /// </summary>
        public static void ListPortTypeDropdown(ModelState p_modelState)
        {
            var portTypes = CommonQuery<PortTypeDTO>.List(new SortItem(new Unique.DTO.Table.NetworkDevicePortType.SchemaName().FnNetworkDevicePortType()));
            p_modelState.HashTable["ReturnValue"] = portTypes.Select(p => new NetworkDropModel(p.GUID, p.NetworkDevicePortType)).ToList();
        }

        private static NetworkDropModel ReadItem(ModelState p_modelState)
        {
            var item = p_modelState.HashTable["CustomValueRaw"] as NetworkDropModel;
            if (item == null || (item.RecordType != PortDrilldownLoader.PortRecordType && item.RecordType != PortDrilldownLoader.CrossConnectRecordType))
            {
                throw new UniqueException("Please give a port or a jack.");
            }
            return item;
        }

        /// <summary>
        /// The connections of a port (NetworkDeviceConnection rows on either side, CrossNetworkDevicePort
        /// rows to a jack) or of a jack (its CrossNetworkDevicePort rows), each as a PortConnectionModel:
        /// a jack is on the trunk side, the port it is tied to on the access side.
        /// </summary>
        internal static List<PortConnectionModel> FindConnections(NetworkDropModel item)
        {
            var found = new List<PortConnectionModel>();
            if (item.RecordType == PortDrilldownLoader.CrossConnectRecordType)
            {
                foreach (var link in CommonQuery<LinkDTO>.List(item.Key, LinkSchema.FdCrossConnectGUID))
                    found.Add(Pair(link.NetworkDevicePortGUID, PortDrilldownLoader.CrossConnectRecordType, link.CrossConnectGUID));
                return found;
            }
            foreach (var connection in CommonQuery<ConnectionDTO>.List(item.Key, ConnectionSchema.FdAccessPortGUID))
                found.Add(Pair(connection.AccessPortGUID, PortDrilldownLoader.PortRecordType, connection.TrunkPortGUID));
            foreach (var connection in CommonQuery<ConnectionDTO>.List(item.Key, ConnectionSchema.FdTrunkPortGUID))
                found.Add(Pair(connection.AccessPortGUID, PortDrilldownLoader.PortRecordType, connection.TrunkPortGUID));
            foreach (var link in CommonQuery<LinkDTO>.List(item.Key, LinkSchema.FdNetworkDevicePortGUID))
                found.Add(Pair(link.NetworkDevicePortGUID, PortDrilldownLoader.CrossConnectRecordType, link.CrossConnectGUID));
            return found;
        }

        private static PortConnectionModel Pair(System.Guid accessPortKey, string trunkType, System.Guid trunkKey)
        {
            var pair = new PortConnectionModel();
            pair.Access.Port = PortDrilldownLoader.Describe(PortDrilldownLoader.PortRecordType, accessPortKey);
            pair.Trunk.Port = PortDrilldownLoader.Describe(trunkType, trunkKey);
            return pair;
        }
    }
}
