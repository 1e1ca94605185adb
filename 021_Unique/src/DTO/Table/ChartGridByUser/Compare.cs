/*
 * IsMatch returns true only when GUID, UserGUID and ChartGrid all match; both arguments must be
 * non-null.
 */
namespace Unique.DTO.Table.ChartGridByUser
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.UserGUID != second.UserGUID) return false;
			if (first.ChartGrid != second.ChartGrid) return false;
			return true;
		}
    } // Compare
} // namespace
