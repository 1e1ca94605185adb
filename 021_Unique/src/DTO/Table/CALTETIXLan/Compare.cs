/*
 * Tells whether two CALTETIXLan rows agree in all seven mapped columns, returning false at the
 * first difference; both rows must be non-null.
 */
namespace Unique.DTO.Table.CALTETIXLan
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            // The name compares ordinally and case-sensitively, so LAN1 and lan1 count as
            // different.
            if (first.NECLANName != second.NECLANName)
                return false;
            if (first.NECLANIsDefault != second.NECLANIsDefault)    // bit(1)
                return false;
            if (first.NECLANPSTNFailover != second.NECLANPSTNFailover)    // bit(1)
                return false;
            if (first.NECLANInterLANCalls != second.NECLANInterLANCalls)    // bit(1)
                return false;
            if (first.NECLANPublic != second.NECLANPublic)    // bit(1)
                return false;

            return true;
        }
    }
}
