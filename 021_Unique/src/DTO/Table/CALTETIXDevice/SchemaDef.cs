/*
 * Holds the CALTETIXDevice table name and its column names as constants, which the DTOBasic
 * mapping attributes and the SchemaName lookups both read, so a renamed column is changed here for
 * both.
 */
namespace Unique.DTO.Table.CALTETIXDevice
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CALTETIXDevice";

// Table fields
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCALTETIXSetTypeGUID = "CALTETIXSetTypeGUID";
        /// <summary>
        /// Column names use underscores where property names do not, so MACAddress maps to
        /// MAC_Address.
        /// </summary>
        public const string FdMACAddress = "MAC_Address";
        public const string FdCALTETIXDeviceName = "CALTETIX_Device_Name";
        public const string FdCALTETIXDeviceType = "CALTETIX_Device_Type";
        public const string FdCALTETIXLanGUID = "CALTETIXLanGUID";
        public const string FdCALTETIXDeviceConfigured = "CALTETIX_Device_Configured";
        public const string FdCALTETIXDeviceSoftwareVersion = "CALTETIX_Device_Software_Version";
        public const string FdCALTETIXDeviceDescription = "CALTETIX_Device_Description";
// View fields
    }
}
