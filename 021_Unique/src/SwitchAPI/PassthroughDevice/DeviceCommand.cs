using System;

namespace Unique.SwitchAPI.PassthroughDevice
{
    /// <summary>
    /// A console command kept for a passthrough device, with the description shown beside it.
    /// </summary>
    [Serializable]
    public class DeviceCommand
    {
        public DeviceCommand()
        {
        }

        public DeviceCommand(string command, string description)
        {
            Command = command;
            Description = description;
        }

        public string Command { get; set; }
        public string Description { get; set; }

        /// <summary>
        /// The row the console's command list shows: { command, description }.
        /// </summary>
        public string[] GetSimpleObj()
        {
            return new[] { Command, Description };
        }
    }
}
