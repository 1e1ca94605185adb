/*
 * Holds the UserOrgAssociation table name and its column names as compile-time string constants.
 */
namespace Unique.DTO.Table.UserOrgAssociation
{
	public class SchemaDef
	{
		public const string TableOrViewName = "UserOrgAssociation";
		
		public const string FdGUID = "GUID";
		
		public const string FdUserGUID = "UserGUID";
		
		public const string FdOrgGUID = "OrgGUID";
		}
}
