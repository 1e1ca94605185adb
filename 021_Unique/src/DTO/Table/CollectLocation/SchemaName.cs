/*
 * Gives the SQL names of the CollectLocation table and its nine columns to the query helper that
 * Query.GetHelper creates. Each Fn method starts from the database column spelling and prepends
 * "CollectLocation." only when includeTableName is true. These strings repeat DTOBasic's column
 * attributes and must change with them.
 */
namespace Unique.DTO.Table.CollectLocation
{
    // Maps to the table [CollectLocation] in the database
    #region Schema definition

    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name, the same text each Fn method puts before the dot.
        /// </summary>
        public string TableOrViewName() {return "CollectLocation";}
        public string FnGUID (bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        public string FnLocationComputerName (bool includeTableName = false)
        {
            string columnName = "Location_Computer_Name";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        public string FnLocationIPAddress (bool includeTableName = false)
        {
            string columnName = "Location_IP_Address";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        /// <summary>
        /// FnLocationIPv6Address(true) returns "CollectLocation.Location_IPv6_Address", and
        /// FnLocationIPv6Address() returns "Location_IPv6_Address".
        /// </summary>
        public string FnLocationIPv6Address (bool includeTableName = false)
        {
            string columnName = "Location_IPv6_Address";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        public string FnLocationDateAdded (bool includeTableName = false)
        {
            string columnName = "Location_Date_Added";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        public string FnLocationLastStartDate (bool includeTableName = false)
        {
            string columnName = "Location_Last_Start_Date";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        public string FnLocationLastCheckInDate (bool includeTableName = false)
        {
            string columnName = "Location_Last_Check_In_Date";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        /// <summary>
        /// Returns the longest name in this table, Location_Latest_Expected_Check_In_Date, which
        /// maps to the nullable LocationLatestExpectedCheckInDate.
        /// </summary>
        public string FnLocationLatestExpectedCheckInDate (bool includeTableName = false)
        {
            string columnName = "Location_Latest_Expected_Check_In_Date";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
        /// <summary>
        /// Returns the column of the nullable LocationLastEndDate.
        /// </summary>
        public string FnLocationLastEndDate (bool includeTableName = false)
        {
            string columnName = "Location_Last_End_Date";
            if (includeTableName == true)
                columnName = "CollectLocation." + columnName;
            return columnName;
        }
    }
    #endregion
}
