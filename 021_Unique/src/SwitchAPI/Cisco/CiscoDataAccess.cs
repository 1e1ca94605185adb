using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using ConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.SwitchConnection.SchemaDef;
using ConnectionType = Unique.DTO.Table.SwitchConnection.ConnectionType;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// The Unified CM switch's AXL connection: the switch's web service connection record
    /// (SwitchConnection), the one with the lowest Connection_Priority.
    /// </summary>
    public static class CiscoSwitchConnectionDTO
    {
        /// <summary>
        /// The web service connection of the switch; an exception naming the switch when it has none
        /// (018 CiscoDevicePool's LoadConnection hands the message back to the screen).
        /// </summary>
        public static ConnectionDTO LoadBySwitchGuid(Guid switchGuid)
        {
            ConnectionDTO connection = CommonQuery<ConnectionDTO>.List(switchGuid, ConnectionSchema.FdSwitchGUID)
                .Where(c => c.ConnectionType == (byte)ConnectionType.WebService)
                .OrderBy(c => c.ConnectionPriority ?? int.MaxValue)
                .FirstOrDefault();
            if (connection == null)
                throw new UniqueException("The switch " + switchGuid + " has no web service (AXL) connection.");
            return connection;
        }
    }

    /// <summary>
    /// The Unified CM switch's data reached through its AXL service.
    /// </summary>
    public static partial class CiscoDataAccess
    {
        /// <summary>
        /// The device pools of the switch in "GUID" (AXL listDevicePool). The switch's connection
        /// is read first; the AXL conversation itself stops at the device, which can't be reached
        /// from this build.
        /// </summary>
        public static List<string> GetDevicePools(ModelState modelState)
        {
            Guid switchGuid = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            ConnectionDTO connection = CiscoSwitchConnectionDTO.LoadBySwitchGuid(switchGuid);
            throw SwitchNotReachable(connection);
        }

        /// <summary>The report of an AXL call: the switch at the connection's address can't be reached.</summary>
        public static Exception SwitchNotReachable(ConnectionDTO connection)
        {
            string address = string.IsNullOrWhiteSpace(connection.ClientIPorHostName) ? connection.IPAddress : connection.ClientIPorHostName;
            return new UniqueException("The switch's AXL service (" + address + ") can't be reached.");
        }

        /// <summary>
        /// The switch of the GUID with the login of its first connection (by connection priority).
        /// A switch that is not found throws when throwIfMissing is set, else gives null.
        /// </summary>
        public static SwitchInstance GetSwitch(Guid switchGuid, ModelState p_modelState, bool throwIfMissing)
        {
            DTOSwitch dtoSwitch = CommonQuery<DTOSwitch>.TrySingle(switchGuid);
            if (dtoSwitch == null)
            {
                if (throwIfMissing) throw new UniqueException("The switch " + switchGuid + " was not found.");
                return null;
            }
            ConnectionDTO connection = CommonQuery<ConnectionDTO>.List(switchGuid, ConnectionSchema.FdSwitchGUID)
                .OrderBy(c => c.ConnectionPriority ?? int.MaxValue).FirstOrDefault();
            return new SwitchInstance { Guid = switchGuid, Name = dtoSwitch.SwitchName, UserName = connection?.UserName };
        }

        /// <summary>The IP address the switch reports for a phone: asked of the switch.</summary>
        public static string GetPhoneIPAddress(SwitchInstance mySwitch, string deviceName)
        {
            return SwitchQuery.GetPhoneIPAddress(mySwitch, deviceName);
        }
    }
}
