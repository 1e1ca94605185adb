using System;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using DTOSwitchConnection = Unique.DTO.Table.SwitchConnection.DTOBasic;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// The Unified CM switch records that the Cisco list and sync queries work on.
    /// </summary>
    public static class CiscoDataAccess
    {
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
            DTOSwitchConnection connection = CommonQuery<DTOSwitchConnection>.List(switchGuid, DTO.Table.SwitchConnection.SchemaDef.FdSwitchGUID)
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
