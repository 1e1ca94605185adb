/*
 * Tells whether two CALTETIXEmergencyGroup rows agree in all five mapped columns, stopping at the
 * first that differs.
 */
namespace Unique.DTO.Table.CALTETIXEmergencyGroup
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.SwitchGUID != second.SwitchGUID)
                return false;
            if (first.CALTETIXEmergencyGroupName != second.CALTETIXEmergencyGroupName)    // nvarchar(-1)
                return false;
            // String checks are ordinal and case-sensitive, so numbers such as 100 and 0100, or
            // null and empty text, do not match.
            if (first.CALTETIXEmergencyGroupNumber != second.CALTETIXEmergencyGroupNumber)    // nvarchar(255)
                return false;
            if (first.CALTETIXEmergencyGroupCallerId != second.CALTETIXEmergencyGroupCallerId)    // nvarchar(255)
                return false;

            return true;
        }
    }
}
