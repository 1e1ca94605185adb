/*
 * Treats two view rows as equal when both GUID and ViewName match; it checks GUID first.
 */
namespace Unique.DTO.Table.DynamicViews
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ViewName != second.ViewName) return false;
            return true;
        }
    }
}
