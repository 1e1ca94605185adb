/*
 * Supplies the access-level table name and each column name as a string, either bare or prefixed
 * with the table name and a dot; the instance carries no state and is also the SchemaName type
 * argument used by Query.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoConfidentialAccessLevel
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return (@"CiscoConfidentialAccessLevel");
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";

            if (includeTableName == true)
                return (@"CiscoConfidentialAccessLevel" + "." + fieldName);

            return (fieldName);
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";

            if (includeTableName == true)
                return (@"CiscoConfidentialAccessLevel" + "." + fieldName);

            return (fieldName);
        }

        /// <summary>
        /// FnCALEnum() returns "CAL_Enum", and FnCALEnum(true) returns
        /// "CiscoConfidentialAccessLevel.CAL_Enum"; the property is CALEnum but the column keeps
        /// the underscore.
        /// </summary>
        public string FnCALEnum(bool includeTableName = false)
        {
            string fieldName = "CAL_Enum";

            if (includeTableName == true)
                return (@"CiscoConfidentialAccessLevel" + "." + fieldName);

            return (fieldName);
        }

        public string FnConfidentialAccessLevel(bool includeTableName = false)
        {
            string fieldName = "Confidential_Access_Level";

            if (includeTableName == true)
                return (@"CiscoConfidentialAccessLevel" + "." + fieldName);

            return (fieldName);
        }
    }
}
