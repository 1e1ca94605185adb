/*
 * Names the OrganizationPath view and its three columns; the path column is Organization_Get_Path,
 * not Organization_Path.
 */
namespace Unique.DTO.View.OrganizationPath
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OrganizationPath";
        public const string FdGUID = "GUID";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdOrganizationGetPath = "Organization_Get_Path";
    }
}
