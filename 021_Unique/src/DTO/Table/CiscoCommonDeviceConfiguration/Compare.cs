/*
 * Decides whether two CiscoCommonDeviceConfiguration DTOBasic rows hold the same values by
 * comparing GUID, SwitchGUID and CommonDeviceConfiguration in turn, returning false at the first
 * difference.
 */
namespace Unique.DTO.Table.CiscoCommonDeviceConfiguration
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
            {
                return false;
            }

            if (first.SwitchGUID != second.SwitchGUID)
            {
                return false;
            }

            if (first.CommonDeviceConfiguration != second.CommonDeviceConfiguration)
            {
                return false;
            }

            return true;
        }
    }
}
