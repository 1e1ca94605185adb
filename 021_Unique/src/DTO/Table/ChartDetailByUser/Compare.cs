/*
 * IsMatch checks GUID, MetadataKey, UserGuid and SubKey in order and stops at the first
 * difference; two null strings count as equal.
 */
namespace Unique.DTO.Table.ChartDetailByUser
{
    public class Compare
	{
        public static bool IsMatch(DTOBasic first, DTOBasic second)	{
			if (first.GUID != second.GUID) return false;
			if (first.MetadataKey != second.MetadataKey) return false;
			if (first.UserGuid != second.UserGuid) return false;
			if (first.SubKey != second.SubKey) return false;
			return true;
		}
    } // Compare
} // namespace
