/*
 * Builds Profile_Main column names from the SchemaDef constants, either bare or with the
 * table/view name and a dot in front when includeTableName is true. The class keeps no state, and
 * the ProfileMain Query helper takes it as a type argument.
 */
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.ProfileMain
{
    /// <summary>
    /// Builds the column names of the Profile_Main table/view, optionally prefixed with the table/view name.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdGUID;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        public string FnProfileName(bool includeTableName = false)
        {
            // For example, it returns "Profile_Name", or "Profile_Main.Profile_Name" when
            // qualified.
            string result = SchemaDef.FdProfileName;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        public string FnDescription(bool includeTableName = false)
        {
            string result = SchemaDef.FdDescription;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        public string FnLimitByOwnership(bool includeTableName = false)
        {
            // Returns the physical "Limit_By_Ownership" and not the C# property name.
            string result = SchemaDef.FdLimitByOwnership;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

        public string FnDisabled(bool includeTableName = false)
        {
            string result = SchemaDef.FdDisabled;
            if (includeTableName) result = SchemaDef.TableOrViewName + "." + result;
            return result;
        }

    }
}
