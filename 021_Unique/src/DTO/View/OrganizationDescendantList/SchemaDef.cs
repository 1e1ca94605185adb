/*
 * Names the OrganizationDescendantList view and its two columns for building query text.
 */
namespace Unique.DTO.View.OrganizationDescendantList
{
    public class SchemaDef
    {
        public const string TableOrViewName = "OrganizationDescendantList";
        public const string FdParentOrganizationGUID = "ParentOrganizationGUID";
        public const string FdChildOrganizationGUID = "ChildOrganizationGUID";
    }
}
