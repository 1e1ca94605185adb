/*
 * Gives each OrganizationPath column name bare or, when includeTableName is true, prefixed with
 * the view name and a dot. FnOrganizationGetPath(true) returns
 * "OrganizationPath.Organization_Get_Path"; the view and the column share the word Path, but the
 * result is still one plain concatenation with no escaping.
 */
namespace Unique.DTO.View.OrganizationPath
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationGetPath(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationGetPath;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

    }
}
