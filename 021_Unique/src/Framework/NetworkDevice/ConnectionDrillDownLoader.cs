using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using PortTypeDTO = Unique.DTO.Table.NetworkDevicePortType.DTOBasic;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// Server side of the network connection screens (018 NetworkDevicePort's custom actions).
    /// </summary>
    public static class ConnectionDrillDownLoader
    {
        /// <summary>
        /// "NetworkDevicePort.LIST.PortType": the port types (NetworkDevicePortType) by name, as
        /// NetworkDropModel items in "ReturnValue".
        /// </summary>
        public static void ListPortTypeDropdown(ModelState p_modelState)
        {
            var portTypes = CommonQuery<PortTypeDTO>.List(new SortItem(new Unique.DTO.Table.NetworkDevicePortType.SchemaName().FnNetworkDevicePortType()));
            p_modelState.HashTable["ReturnValue"] = portTypes.Select(p => new NetworkDropModel(p.GUID, p.NetworkDevicePortType)).ToList();
        }
    }
}
