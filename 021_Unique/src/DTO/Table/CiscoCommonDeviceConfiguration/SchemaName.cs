/*
 * Returns the table name and each column name as strings, optionally prefixed with the table name
 * and a dot; the class keeps no state, so any instance gives the same results.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoCommonDeviceConfiguration
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return (@"CiscoCommonDeviceConfiguration");
        }

        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";

            if (includeTableName == true)
                return (@"CiscoCommonDeviceConfiguration" + "." + fieldName);

            return (fieldName);
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fieldName = "SwitchGUID";

            if (includeTableName == true)
                return (@"CiscoCommonDeviceConfiguration" + "." + fieldName);

            return (fieldName);
        }

        public string FnCommonDeviceConfiguration(bool includeTableName = false)
        {
            string fieldName = "Common_Device_Configuration";

            // For example, FnCommonDeviceConfiguration(true) returns
            // "CiscoCommonDeviceConfiguration.Common_Device_Configuration" and the default call
            // returns "Common_Device_Configuration", with no quoting added.
            if (includeTableName == true)
                return (@"CiscoCommonDeviceConfiguration" + "." + fieldName);

            return (fieldName);
        }
    }
}
