/*
 * Returns the two column names of OrganizationDescendantList, bare by default or prefixed with the
 * view name and a dot when includeTableName is true; FnChildOrganizationGUID(true), for example,
 * yields "OrganizationDescendantList.ChildOrganizationGUID".
 */
namespace Unique.DTO.View.OrganizationDescendantList
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnParentOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdParentOrganizationGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnChildOrganizationGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdChildOrganizationGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

    }
}
