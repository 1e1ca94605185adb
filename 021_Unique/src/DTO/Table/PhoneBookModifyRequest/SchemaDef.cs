/*
 * Table and column names of PhoneBookModifyRequest as compile-time constants. The values equal the
 * strings in DTOBasic's attributes and in SchemaName, so a column rename must change all three.
 */
namespace Unique.DTO.Table.PhoneBookModifyRequest {
	public class SchemaDef {
		public const string TableOrViewName = "PhoneBookModifyRequest";
		public const string FdGUID = "GUID";
		public const string FdSetMainGUID = "SetMainGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdPrimaryNumber = "Primary_Number";
		public const string FdDirectoryNumber = "Directory_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdRoom = "Room";
		public const string FdJobDescription = "Job_Description";
	}
}
