// This file is generated from the table database
namespace Unique.DTO.Table.SystemUserMonitor
{
    /// <summary>
    /// Returns the table name and the seven column names, including VersionStamp. Each column
    /// string equals the name used in the attributes on DTOBasic.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemUserMonitor";
        }

        /// <summary>
        /// Passing true gives "SystemUserMonitor.GUID"; the default false gives "GUID". Neither
        /// part is quoted.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Column names in this table use no underscores, so each string matches its property name
        /// exactly, for example "WindowGUID".
        /// </summary>
        public string FnWindowGUID(bool includeTableName = false)
        {
            string columnName = "WindowGUID";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        public string FnRecordType(bool includeTableName = false)
        {
            string columnName = "RecordType";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        public string FnLookupKey(bool includeTableName = false)
        {
            string columnName = "LookupKey";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        public string FnFieldName(bool includeTableName = false)
        {
            string columnName = "FieldName";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// FnLastActivityTime(true) gives "SystemUserMonitor.LastActivityTime". The column maps to
        /// a non-nullable DateTime on DTOBasic.
        /// </summary>
        public string FnLastActivityTime(bool includeTableName = false)
        {
            string columnName = "LastActivityTime";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "VersionStamp", the name given in the VersionColumn attribute, because that
        /// property has no Column attribute of its own.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string columnName = "VersionStamp";
            if (includeTableName)
            {
                columnName = "SystemUserMonitor." + columnName;
            }
            return columnName;
        }
    }
}
