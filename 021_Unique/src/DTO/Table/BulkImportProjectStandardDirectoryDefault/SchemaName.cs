/*
 * Gives the table name and the nine column names of BulkImportProjectStandardDirectoryDefault,
 * each optionally prefixed by the table name and a dot. No state is kept, and every call returns a
 * fresh string.
 */
namespace Unique.DTO.Table.BulkImportProjectStandardDirectoryDefault
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BulkImportProjectStandardDirectoryDefault";
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns
        /// "BulkImportProjectStandardDirectoryDefault.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            var name = "BulkImportProjectGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var name = "SiteGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// Column order here follows DTOBasic. The methods depend on each other only through
        /// TableOrViewName, so they can be called in any order.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            var name = "OrganizationGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// The miscellaneous columns use underscored names: FnStandardDirectoryMiscellaneous1(true)
        /// yields "BulkImportProjectStandardDirectoryDefault.Standard_Directory_Miscellaneous_1".
        /// </summary>
        public string FnStandardDirectoryMiscellaneous1(bool includeTableName = false)
        {
            var name = "Standard_Directory_Miscellaneous_1";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnStandardDirectoryMiscellaneous2(bool includeTableName = false)
        {
            var name = "Standard_Directory_Miscellaneous_2";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnStandardDirectoryMiscellaneous3(bool includeTableName = false)
        {
            var name = "Standard_Directory_Miscellaneous_3";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnStandardDirectoryMiscellaneous4(bool includeTableName = false)
        {
            var name = "Standard_Directory_Miscellaneous_4";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// As in the other column methods, the prefix is built from TableOrViewName and nothing is
        /// quoted. A renamed table is therefore picked up here automatically, but names needing
        /// quotes must be wrapped by the caller.
        /// </summary>
        public string FnStandardDirectoryMiscellaneous5(bool includeTableName = false)
        {
            var name = "Standard_Directory_Miscellaneous_5";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
    }
}
