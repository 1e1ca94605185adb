namespace Unique.DTO.Table.CiscoPhone
{
    /// <summary>
    /// Reads the coded columns of a CiscoPhone row as their enums.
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
    }
}
