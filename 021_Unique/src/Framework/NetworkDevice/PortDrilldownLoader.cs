using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.NetworkDevicePort;
using Unique.Utilities;
using BuildingDTO = Unique.DTO.Table.Building.DTOBasic;
using ConnectionDTO = Unique.DTO.Table.NetworkDeviceConnection.DTOBasic;
using CrossConnectDTO = Unique.DTO.Table.CrossConnect.DTOBasic;
using CrossJackDTO = Unique.DTO.Table.CrossJack.DTOBasic;
using DeviceDTO = Unique.DTO.Table.NetworkDevice.DTOBasic;
using LinkDTO = Unique.DTO.Table.CrossNetworkDevicePort.DTOBasic;
using PortDTO = Unique.DTO.Table.NetworkDevicePort.DTOBasic;
using SiteDTO = Unique.DTO.Table.Site.DTOBasic;
using TerminalDTO = Unique.DTO.Table.Terminal.DTOBasic;

namespace Unique.Framework.NetworkDevice
{
    /// <summary>
    /// The port drill-down of the connection screen (018 NetworkDevicePort's "LIST.ForSetup" and
    /// "LIST.LoadSinglePort"): sites, then a site's buildings (and the devices placed on the site
    /// only), a building's terminals, devices and jacks (CrossJack rows: the cross connects of the
    /// building), a terminal's devices, and a device's ports. The levels are named after their
    /// tables (NetworkDropModel.RecordType), as the screen names them ("Building", "Terminal").
    /// A side (Device_Port_Mode) lists the ports that can take it: its own mode, Mixed and Patch.
    /// Jacks take the trunk role of a connection (a jack is tied to an access port by
    /// CrossNetworkDevicePort), so the access side lists none.
    /// </summary>
    public static class PortDrilldownLoader
    {
        /// <summary>A network device port (NetworkDevicePort).</summary>
        public const string PortRecordType = "NetworkDevicePort";

        /// <summary>A jack (a CrossConnect record).</summary>
        public const string CrossConnectRecordType = "CrossConnect";

        /// <summary>A network device (NetworkDevice).</summary>
        public const string DeviceRecordType = "NetworkDevice";

        private const string SiteRecordType = "Site";
        private const string BuildingRecordType = "Building";
        private const string TerminalRecordType = "Terminal";

        /// <summary>
        /// "NetworkDevicePort.LIST.ForSetup": the rows under the level "CustomValueRaw" (null: the
        /// sites) for the side "Device_Port_Mode" (none: both), as "ReturnValue". A screen opened on
        /// a jack sends it as "Connectivity" instead: the level is then the jack's building, given
        /// back as "CustomValueRaw", and the sites come as "Site". A first load (no level) also
        /// gives the adapter types as "NetworkDeviceAdapterType".
        /// </summary>
        public static void LoadData(ModelState p_modelState)
        {
            var hashTable = p_modelState.HashTable;
            PortMode? mode = ReadMode(hashTable["Device_Port_Mode"]);
            var parent = hashTable["CustomValueRaw"] as NetworkDropModel;

            if (parent == null)
            {
                hashTable["NetworkDeviceAdapterType"] = CommonQuery<Unique.DTO.Table.NetworkDeviceAdapterType.DTOBasic>
                    .List(new SortItem(Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.FdNetworkDeviceAdapterType))
                    .Select(a => new AdapterDropModel { Key = a.GUID, Text = a.NetworkDeviceAdapterType, RecordType = Unique.DTO.Table.NetworkDeviceAdapterType.SchemaDef.TableOrViewName })
                    .ToList();

                var cross = hashTable["Connectivity"] as Unique.DTO.View.Connectivity.DTOBasic;
                if (cross != null)
                {
                    parent = Describe(BuildingRecordType, cross.BuildingGUID);
                    hashTable["CustomValueRaw"] = parent;
                    hashTable["Site"] = new ObservableCollection<NetworkDropModel>(ListChildren(null, mode));
                }
            }

            hashTable["ReturnValue"] = new ObservableCollection<NetworkDropModel>(ListChildren(parent, mode));
        }

        /// <summary>
        /// "NetworkDevicePort.LIST.LoadSinglePort": the row "CustomValueRaw" (a port, jack or level
        /// the screen holds only in part) read again, with its levels above it as Parent, as
        /// "ReturnValue".
        /// </summary>
        public static void LoadSingle(ModelState p_modelState)
        {
            var item = p_modelState.HashTable["CustomValueRaw"] as NetworkDropModel;
            if (item == null) throw new UniqueException("No port, jack or level was given to load.");
            p_modelState.HashTable["ReturnValue"] = Describe(item.RecordType, item.Key);
        }

        private static PortMode? ReadMode(object value)
        {
            if (value == null) return null;
            return (PortMode)Convert.ToByte(value);
        }

        /// <summary>Whether a port of this mode can be the given side of a connection (no side: any port).</summary>
        internal static bool FitsSide(byte portMode, PortMode? side)
        {
            if (side == null) return true;
            var mode = (PortMode)portMode;
            return mode == side.Value || mode == PortMode.Mixed || mode == PortMode.Patch;
        }

        /// <summary>Whether the port is in a connection (to a port, either role, or to a jack).</summary>
        internal static bool IsConnected(Guid portGuid)
        {
            return CommonQuery<ConnectionDTO>.Count(portGuid, Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdAccessPortGUID) > 0
                || CommonQuery<ConnectionDTO>.Count(portGuid, Unique.DTO.Table.NetworkDeviceConnection.SchemaDef.FdTrunkPortGUID) > 0
                || CommonQuery<LinkDTO>.Count(portGuid, Unique.DTO.Table.CrossNetworkDevicePort.SchemaDef.FdNetworkDevicePortGUID) > 0;
        }

        private static List<NetworkDropModel> ListChildren(NetworkDropModel parent, PortMode? mode)
        {
            var rows = new List<NetworkDropModel>();
            if (parent == null)
            {
                rows.AddRange(CommonQuery<SiteDTO>.List(new SortItem(Unique.DTO.Table.Site.SchemaDef.FdSite)).Select(SiteRow));
                return rows;
            }

            switch (parent.RecordType)
            {
                case SiteRecordType:
                    rows.AddRange(CommonQuery<BuildingDTO>.List(parent.Key, Unique.DTO.Table.Building.SchemaDef.FdSiteGUID).OrderBy(b => b.BuildingName).Select(BuildingRow));
                    rows.AddRange(DeviceRows(CommonQuery<DeviceDTO>.List(parent.Key, Unique.DTO.Table.NetworkDevice.SchemaDef.FdSiteGUID).Where(d => d.BuildingGUID == null)));
                    break;
                case BuildingRecordType:
                    rows.AddRange(CommonQuery<TerminalDTO>.List(parent.Key, Unique.DTO.Table.Terminal.SchemaDef.FdBuildingGUID).OrderBy(t => t.TerminalName).Select(TerminalRow));
                    rows.AddRange(DeviceRows(CommonQuery<DeviceDTO>.List(parent.Key, Unique.DTO.Table.NetworkDevice.SchemaDef.FdBuildingGUID).Where(d => d.TerminalGUID == null)));
                    if (mode != PortMode.Access)
                    {
                        rows.AddRange(CommonQuery<CrossJackDTO>.List(parent.Key, Unique.DTO.Table.CrossJack.SchemaDef.FdBuildingGUID)
                            .OrderBy(j => j.Floor).ThenBy(j => j.Room).ThenBy(j => j.Jack)
                            .Select(j => JackRow(j.CrossConnectGUID, j.Floor, j.Room, j.Jack)));
                    }
                    break;
                case TerminalRecordType:
                    rows.AddRange(DeviceRows(CommonQuery<DeviceDTO>.List(parent.Key, Unique.DTO.Table.NetworkDevice.SchemaDef.FdTerminalGUID)));
                    break;
                case DeviceRecordType:
                    rows.AddRange(CommonQuery<PortDTO>.List(parent.Key, Unique.DTO.Table.NetworkDevicePort.SchemaDef.FdNetworkDeviceGUID)
                        .Where(p => FitsSide(p.DevicePortMode, mode))
                        .OrderBy(p => p.DevicePortNumber)
                        .Select(PortRow));
                    break;
            }
            return rows;
        }

        /// <summary>
        /// The row of the record (a table's GUID and its RecordType) with the levels above it as
        /// Parent (port, device, terminal, building, site).
        /// </summary>
        internal static NetworkDropModel Describe(string recordType, Guid key)
        {
            NetworkDropModel row = null;
            NetworkDropModel parent = null;
            switch (recordType)
            {
                case SiteRecordType:
                    var site = CommonQuery<SiteDTO>.TrySingle(key);
                    if (site != null) row = SiteRow(site);
                    break;
                case BuildingRecordType:
                    var building = CommonQuery<BuildingDTO>.TrySingle(key);
                    if (building != null) { row = BuildingRow(building); parent = Describe(SiteRecordType, building.SiteGUID); }
                    break;
                case TerminalRecordType:
                    var terminal = CommonQuery<TerminalDTO>.TrySingle(key);
                    if (terminal != null) { row = TerminalRow(terminal); parent = Describe(BuildingRecordType, terminal.BuildingGUID); }
                    break;
                case DeviceRecordType:
                    var device = CommonQuery<DeviceDTO>.TrySingle(key);
                    if (device != null)
                    {
                        row = DeviceRow(device);
                        if (device.TerminalGUID.HasValue) parent = Describe(TerminalRecordType, device.TerminalGUID.Value);
                        else if (device.BuildingGUID.HasValue) parent = Describe(BuildingRecordType, device.BuildingGUID.Value);
                        else if (device.SiteGUID.HasValue) parent = Describe(SiteRecordType, device.SiteGUID.Value);
                    }
                    break;
                case PortRecordType:
                    var port = CommonQuery<PortDTO>.TrySingle(key);
                    if (port != null) { row = PortRow(port); parent = Describe(DeviceRecordType, port.NetworkDeviceGUID); }
                    break;
                case CrossConnectRecordType:
                    var jack = CommonQuery<CrossJackDTO>.TrySingle(key, Unique.DTO.Table.CrossJack.SchemaDef.FdCrossConnectGUID);
                    if (jack != null)
                    {
                        row = JackRow(jack.CrossConnectGUID, jack.Floor, jack.Room, jack.Jack);
                        parent = Describe(BuildingRecordType, jack.BuildingGUID);
                    }
                    else
                    {
                        var cross = CommonQuery<CrossConnectDTO>.TrySingle(key);
                        if (cross != null) { row = JackRow(cross.GUID, cross.Floor, cross.Room, null); parent = Describe(BuildingRecordType, cross.BuildingGUID); }
                    }
                    break;
                default:
                    throw new UniqueException("Unknown kind of network record: '" + recordType + "'.");
            }
            if (row == null) throw new UniqueException("The " + recordType + " record " + key + " no longer exists.");
            row.Parent = parent;
            return row;
        }

        private static NetworkDropModel SiteRow(SiteDTO site)
        {
            return new NetworkDropModel(site.GUID, site.Site) { RecordType = SiteRecordType };
        }

        private static NetworkDropModel BuildingRow(BuildingDTO building)
        {
            return new NetworkDropModel(building.GUID, building.BuildingName) { RecordType = BuildingRecordType };
        }

        private static NetworkDropModel TerminalRow(TerminalDTO terminal)
        {
            return new NetworkDropModel(terminal.GUID, terminal.TerminalName) { RecordType = TerminalRecordType };
        }

        private static IEnumerable<NetworkDropModel> DeviceRows(IEnumerable<DeviceDTO> devices)
        {
            return devices.Select(DeviceRow).OrderBy(d => d.Text);
        }

        private static NetworkDropModel DeviceRow(DeviceDTO device)
        {
            string text = string.IsNullOrEmpty(device.NetworkDeviceName) ? device.NetworkDeviceIdentifier : device.NetworkDeviceName;
            return new NetworkDropModel(device.GUID, text) { RecordType = DeviceRecordType };
        }

        /// <summary>A port: its number, its name if any, its mode, and whether it is connected.</summary>
        private static NetworkDropModel PortRow(PortDTO port)
        {
            string text = port.DevicePortNumber.ToString();
            if (!string.IsNullOrEmpty(port.DevicePortName)) text += " " + port.DevicePortName;
            text += " (" + (PortMode)port.DevicePortMode + (IsConnected(port.GUID) ? ", connected" : "") + ")";
            return new NetworkDropModel(port.GUID, text) { RecordType = PortRecordType };
        }

        private static NetworkDropModel JackRow(Guid crossConnectGuid, string floor, string room, string jack)
        {
            var parts = new List<string>();
            if (!string.IsNullOrEmpty(jack)) parts.Add("Jack " + jack);
            if (!string.IsNullOrEmpty(floor)) parts.Add("Floor " + floor);
            if (!string.IsNullOrEmpty(room)) parts.Add("Room " + room);
            return new CrossJackDropModel { Key = crossConnectGuid, Text = parts.Count > 0 ? string.Join(", ", parts) : "Jack" };
        }
    }
}
