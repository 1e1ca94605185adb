/*
 * Reports two OrgLevel DTOs as matching only when GUID, LevelNumber and LevelName are all equal.
 * The string comparison is ordinal and case-sensitive.
 */
namespace Unique.DTO.Table.OrgLevel
{
    //Helper class comparing 2 DTOs
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;

            if (first.LevelNumber != second.LevelNumber)
                return false;

            if (first.LevelName != second.LevelName)
                return false;

            return true;
        }
    }
}
