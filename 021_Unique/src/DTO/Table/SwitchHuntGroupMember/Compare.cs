/*
 * Matches two member records when GUID, group reference, member reference and position are all
 * equal, returning false at the first difference.
 */
namespace Unique.DTO.Table.SwitchHuntGroupMember
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            // A null argument throws at this first property read.
            if (first.GUID != second.GUID)
                return false;

            if (first.DirectoryHuntGroupGUID != second.DirectoryHuntGroupGUID)
                return false;

            if (first.Member != second.Member)
                return false;

            if (first.Position != second.Position)
                return false;

            return true;
        }
    }
}
