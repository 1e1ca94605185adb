/*
 * Builds SQL names for the CiscoUserLocale table. Each Fn method returns its bare column name, or,
 * when includeTableName is true, that name prefixed with the table name and a dot. Query.GetHelper
 * passes this class as a type argument.
 */
namespace Unique.DTO.Table.CiscoUserLocale
{
    // Maps to the table [CiscoUserLocale] in the database
    #region Schema definition

    public class SchemaName
    {
        public string TableOrViewName() {return "CiscoUserLocale";}
        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "CiscoUserLocale.GUID".
        /// </summary>
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "CiscoUserLocale." + columnName;
            return columnName;
        }
        public string FnSwitchGUID (bool includeTableName = false)
        {
            string columnName = "SwitchGUID";
            if (includeTableName == true)
                columnName = "CiscoUserLocale." + columnName;
            return columnName;
        }
        public string FnUserLocale (bool includeTableName = false)
        {
            string columnName = "User_Locale";
            if (includeTableName == true)
                columnName = "CiscoUserLocale." + columnName;
            return columnName;
        }
    }
    #endregion
}
