/*
 * Gives the PortGroup table name and its six column names as strings. Each Fn method prefixes
 * SchemaDef.TableOrViewName and a dot when includeTableName is true. The column literals are
 * written here rather than read from SchemaDef, so renaming a column means editing both places.
 */
#pragma warning disable 1591     // Missing XML Comment
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.PortGroup
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the literal "PortGroup" directly, apart from SchemaDef, which the Fn methods use
        /// for their prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "PortGroup";
        }

        /// <summary>
        /// FnGUID() returns "GUID"; with true, the table name from SchemaDef.TableOrViewName is
        /// prepended with a dot.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string columnName = "SwitchGUID";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
            string columnName = "SiteGUID";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        /// <summary>
        /// FnPortGroupName() returns "Port_Group_Name", with underscores, unlike the property name
        /// PortGroupName.
        /// </summary>
        public string FnPortGroupName(bool includeTableName = false)
        {
            string columnName = "Port_Group_Name";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string columnName = "Description";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

        /// <summary>
        /// FnPortRangeMask() gives "Port_Range_Mask"; only the column name is produced, never a
        /// value or mask.
        /// </summary>
        public string FnPortRangeMask(bool includeTableName = false)
        {
            string columnName = "Port_Range_Mask";

            if (includeTableName)
                columnName = SchemaDef.TableOrViewName + "." + columnName;

            return columnName;
        }

    }
}
