using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.PassthroughDevice;
using Unique.Utilities;

namespace Unique.SwitchAPI.PassthroughDevice
{
    /// <summary>
    /// The console commands of a passthrough device, stored in order as a JSON list in its
    /// Commands column.
    /// </summary>
    public static partial class PassthroughDeviceDataAccess
    {
        public static List<DeviceCommand> GetCommands(DTOBasic device)
        {
            if (device == null || string.IsNullOrEmpty(device.Commands))
                return new List<DeviceCommand>();
            return JsonConvert.DeserializeObject<List<DeviceCommand>>(device.Commands) ?? new List<DeviceCommand>();
        }

        /// <summary>
        /// Appends "DeviceCommand" to the stored commands of the device in "DTOSingle".
        /// </summary>
        public static void AddCommand(ModelState p_modelState)
        {
            DeviceCommand command = (DeviceCommand)p_modelState.HashTable["DeviceCommand"];
            UpdateCommands(p_modelState, commands => commands.Add(command));
        }

        /// <summary>
        /// Removes the stored command at position "index" of the device in "DTOSingle"; a position
        /// outside the list changes nothing.
        /// </summary>
        public static void DeleteCommand(ModelState p_modelState)
        {
            int index = Convert.ToInt32(p_modelState.HashTable["index"]);
            UpdateCommands(p_modelState, commands =>
            {
                if (index >= 0 && index < commands.Count)
                    commands.RemoveAt(index);
            });
        }

        /// <summary>
        /// Works on the commands as stored now, not as the client last loaded them, and writes
        /// them back to the device record.
        /// </summary>
        private static void UpdateCommands(ModelState p_modelState, Action<List<DeviceCommand>> change)
        {
            DTOBasic sent = (DTOBasic)p_modelState.HashTable["DTOSingle"];
            DTOBasic device = StandardLoadSingle<DTOBasic>.DoForceLoad(sent.GUID);
            List<DeviceCommand> commands = GetCommands(device);
            change(commands);
            device.Commands = JsonConvert.SerializeObject(commands);
            StandardUpdate<DTOBasic>.DoUpdate(device);
        }
    }
}
