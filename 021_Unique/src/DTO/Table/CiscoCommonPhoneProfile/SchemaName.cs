/*
 * Produces column names for CiscoCommonPhoneProfile either bare or qualified with the table name
 * and a dot; it holds no state, and Query passes it to InstanceTableQuery as a type argument.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoCommonPhoneProfile
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return (@"CiscoCommonPhoneProfile");
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";

            if (includeTableName == true)
                return (@"CiscoCommonPhoneProfile" + "." + fieldName);

            return (fieldName);
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";

            if (includeTableName == true)
                return (@"CiscoCommonPhoneProfile" + "." + fieldName);

            return (fieldName);
        }

        public string FnCommonPhoneProfile(bool includeTableName = false)
        {
            string fieldName = "Common_Phone_Profile";

            // With includeTableName true this yields
            // "CiscoCommonPhoneProfile.Common_Phone_Profile"; the default false returns just the
            // column.
            if (includeTableName == true)
                return (@"CiscoCommonPhoneProfile" + "." + fieldName);

            return (fieldName);
        }
    }
}
