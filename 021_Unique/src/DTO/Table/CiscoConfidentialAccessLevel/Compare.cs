/*
 * Checks two CiscoConfidentialAccessLevel rows for equality over GUID, SwitchGUID, CALEnum and
 * ConfidentialAccessLevel, returning false at the first mismatch.
 */
namespace Unique.DTO.Table.CiscoConfidentialAccessLevel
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

            // CALEnum is an Int16, so this is a plain numeric comparison; for example 2 and 3
            // differ.
            if (first.CALEnum != second.CALEnum)
            {
                return false;
            }

            if (first.ConfidentialAccessLevel != second.ConfidentialAccessLevel)
            {
                return false;
            }

            return true;
        }
    }
}
