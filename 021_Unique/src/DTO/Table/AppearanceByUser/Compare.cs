/*
 * Treats two AppearanceByUser rows as matching only when GUID, UserGUID and Appearance are all
 * equal; strings compare ordinally and case-sensitively.
 */
namespace Unique.DTO.Table.AppearanceByUser
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.UserGUID != second.UserGUID)
                return false;
            if (first.Appearance != second.Appearance)
                return false;
            return true;
        }
    }
}
