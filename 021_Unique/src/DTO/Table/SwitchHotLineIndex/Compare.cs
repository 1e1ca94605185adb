/*
 * Matches two hot-line records only when GUID, switch, index and destination number all agree,
 * checking them in that order.
 */
namespace Unique.DTO.Table.SwitchHotLineIndex
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if (first.GUID != second.GUID)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            if (first.HotLineIndex != second.HotLineIndex)
                return false;

            // DestinationNumber is a double and is compared exactly with !=.
            if (first.DestinationNumber != second.DestinationNumber)
                return false;

            return true;
        }
    }
}
