/*
 * Tells whether two CALTETIXDevice rows hold equal values in all ten mapped columns, returning
 * false at the first column that differs.
 */
namespace Unique.DTO.Table.CALTETIXDevice
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, as the first check dereferences them; a property added
        /// to DTOBasic is ignored here until it gets its own check.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            // Guid? compares with lifted equality, so null against Guid.Empty is a mismatch while
            // two nulls match.
            if (first.CALTETIXSetTypeGUID != second.CALTETIXSetTypeGUID)    // uniqueidentifier(0)
                return false;
            if (first.MACAddress != second.MACAddress)    // nvarchar(128)
                return false;
            if (first.CALTETIXDeviceName != second.CALTETIXDeviceName)    // nvarchar(128)
                return false;
            if (first.CALTETIXDeviceType != second.CALTETIXDeviceType)    // int(32)
                return false;
            if (first.CALTETIXLanGUID != second.CALTETIXLanGUID)    // uniqueidentifier(0)
                return false;
            if (first.CALTETIXDeviceConfigured != second.CALTETIXDeviceConfigured)    // bit(1)
                return false;
            if (first.CALTETIXDeviceSoftwareVersion != second.CALTETIXDeviceSoftwareVersion)    // nvarchar(32)
                return false;
            if (first.CALTETIXDeviceDescription != second.CALTETIXDeviceDescription)    // nvarchar(-1)
                return false;

            return true;
        }
    }
}
