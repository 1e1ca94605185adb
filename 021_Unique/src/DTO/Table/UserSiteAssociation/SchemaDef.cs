/*
 * Holds the UserSiteAssociation table name and its three column names as string constants.
 */
namespace Unique.DTO.Table.UserSiteAssociation
{
	public class SchemaDef
	{
		public const string TableOrViewName = "UserSiteAssociation";
		
		public const string FdGUID = "GUID";
		
		public const string FdUserGUID = "UserGUID";
		
		public const string FdSiteGUID = "SiteGUID";
		}
}
