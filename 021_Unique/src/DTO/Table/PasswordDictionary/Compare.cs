/*
 * Two PasswordDictionary DTOs match when their ForbiddenWord strings are equal, compared ordinally
 * and case-sensitively.
 */
namespace Unique.DTO.Table.PasswordDictionary
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.ForbiddenWord != second.ForbiddenWord)
                return false;

            return true;
        }
    }
}
