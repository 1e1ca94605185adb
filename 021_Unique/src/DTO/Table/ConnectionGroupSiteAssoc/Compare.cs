/*
 * Treats two rows as equal only if GUID, ConnectionGroupGUID and SiteGUID all match; a null
 * argument throws.
 */
namespace Unique.DTO.Table.ConnectionGroupSiteAssoc
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.GUID != second.GUID) return false;
			if (first.ConnectionGroupGUID != second.ConnectionGroupGUID) return false;
			if (first.SiteGUID != second.SiteGUID) return false;
			return true;
		}
	}
}
