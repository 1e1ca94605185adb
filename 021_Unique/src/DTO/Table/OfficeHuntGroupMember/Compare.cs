/*
 * Checks whether two OfficeHuntGroupMember records agree on GUID, group, both number identifiers
 * and position, and returns false at the first field that differs.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OfficeHuntGroupMember
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.OfficeHuntGroupGUID != second.OfficeHuntGroupGUID)
                return false;
            if (first.Number != second.Number)
                return false;
            if (first.ForwardNumber != second.ForwardNumber)
                return false;
            // This is a plain int comparison, so positions 2 and 3 differ and the two members do
            // not match.
            if (first.Position != second.Position)
                return false;
            return true;
        }
    }
}
