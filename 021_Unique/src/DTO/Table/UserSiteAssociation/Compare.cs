

/*
 * Decides whether two UserSiteAssociation rows hold equal GUID, UserGUID and SiteGUID values,
 * checking the fields in turn.
 */
namespace Unique.DTO.Table.UserSiteAssociation
{
	public class Compare
	{
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.UserGUID != second.UserGUID) return false;
			if(first.SiteGUID != second.SiteGUID) return false;
			return true;
		}

	}
}
