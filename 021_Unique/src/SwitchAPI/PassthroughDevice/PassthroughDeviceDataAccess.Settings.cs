using System;
using Unique.DTO.Table.PassthroughDevice;
using Unique.Utilities;

namespace Unique.SwitchAPI.PassthroughDevice
{
    public static partial class PassthroughDeviceDataAccess
    {
        /// <summary>
        /// The settings the passthrough device of the model (PassthroughDeviceDTO.GetFirst) holds,
        /// read from the device; the conversation stops at the device, which can't be reached from
        /// this build.
        /// </summary>
        public static string RetrieveSettings(ModelState modelState)
        {
            throw new UniqueException(NotReachable(RequireDevice(modelState)));
        }

        /// <summary>Sends the device's Settings to the passthrough device; the conversation stops at the device.</summary>
        public static string SubmitSettings(ModelState modelState)
        {
            throw new UniqueException(NotReachable(RequireDevice(modelState)));
        }

        /// <summary>The server's ping of the passthrough device: its result, that the device can't be reached.</summary>
        public static string PingTest(ModelState modelState)
        {
            return NotReachable(RequireDevice(modelState));
        }

        private static DTOBasic RequireDevice(ModelState modelState)
        {
            DTOBasic device = PassthroughDeviceDTO.GetFirst(modelState);
            if (device == null)
                throw new UniqueException("The model holds no passthrough device.");
            return device;
        }

        private static string NotReachable(DTOBasic device)
        {
            return "The passthrough device " + device.PassthroughDeviceName + " (" + device.IPAddress + ") can't be reached.";
        }
    }
}
