/*
 * Column names for the CESMonitor table in two forms: SchemaDef constants for compile-time use,
 * and SchemaName methods that can prefix the table name. The same literals also appear in
 * DTOBasic's Column attributes, so renaming a column means editing each place.
 */
namespace Unique.DTO.Table.CESMonitor
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CESMonitor";
        public const string FdGUID = "GUID";
        public const string FdLastCheckInDate = "Last_Check_In_Date";
        public const string FdComputerName = "Computer_Name";
        public const string FdCESVersion = "CES_Version";
        public const string FdAdditionalInformation = "Additional_Information";
    }
}

namespace Unique.DTO.Table.CESMonitor
{
    public class SchemaName
    {
        public string TableOrViewName() {
            return "CESMonitor";
        }

        /// <summary>
        /// Uses nameof, so this one follows the property name; the other methods return hard-coded
        /// database column names.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string rtn = nameof(DTOBasic.GUID);
            if (includeTableName == true) {
                rtn = "CESMonitor." + rtn;
            }
            return rtn;
        }

        public string FnLastCheckInDate(bool includeTableName = false) {
            string rtn = "Last_Check_In_Date";
            if (includeTableName == true) {
                rtn = "CESMonitor." + rtn;
            }
            return rtn;
        }

        /// <summary>
        /// Example: FnComputerName() gives Computer_Name, and FnComputerName(true) gives
        /// CESMonitor.Computer_Name, the table-qualified form.
        /// </summary>
        public string FnComputerName(bool includeTableName = false) {
            string rtn = "Computer_Name";
            if (includeTableName == true) {
                rtn = "CESMonitor." + rtn;
            }
            return rtn;
        }

        public string FnCESVersion(bool includeTableName = false) {
            string rtn = "CES_Version";
            if (includeTableName == true) {
                rtn = "CESMonitor." + rtn;
            }
            return rtn;
        }

        public string FnAdditionalInformation(bool includeTableName = false) {
            string rtn = "Additional_Information";
            if (includeTableName == true) {
                rtn = "CESMonitor." + rtn;
            }
            return rtn;
        }
    }
}
