namespace Unique.DTO.Table.CiscoPhone
{
    /// <summary>
    /// Reads the coded columns of a CiscoPhone row, and the switch's words for them, as their enums.
    /// </summary>
    public static class Translate
    {
        /// <summary>
        /// The row's device class (DeviceClass column); NOTHING when the column is empty.
        /// </summary>
        public static DeviceClass GetDeviceClass(DTOBasic dto)
        {
            if (dto == null || !dto.DeviceClass.HasValue) return DeviceClass.NOTHING;
            return (DeviceClass)dto.DeviceClass.Value;
        }

        /// <summary>
        /// A device class given as text: its stored code ("1") or its name, as the switch words it
        /// ("Device Profile" is DeviceProfile; spaces, underscores and case aside); NOTHING for
        /// anything else.
        /// </summary>
        public static DeviceClass GetDeviceClass(string deviceClass)
        {
            if (string.IsNullOrWhiteSpace(deviceClass)) return DeviceClass.NOTHING;
            byte code;
            if (byte.TryParse(deviceClass.Trim(), out code))
                return System.Enum.IsDefined(typeof(DeviceClass), code) ? (DeviceClass)code : DeviceClass.NOTHING;
            string wanted = deviceClass.Replace(" ", "").Replace("_", "");
            foreach (DeviceClass value in System.Enum.GetValues(typeof(DeviceClass)))
            {
                if (string.Equals(value.ToString().Replace("_", ""), wanted, System.StringComparison.OrdinalIgnoreCase))
                    return value;
            }
            return DeviceClass.NOTHING;
        }
    }
}
