/*
 * Two PathUsage DTOs match when their GUID and PathUsage string are equal, with the string
 * compared case-sensitively.
 */
namespace Unique.DTO.Table.PathUsage
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.PathUsage != second.PathUsage)
                return false;

            return true;
        }
    }
}
