// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettings
{
    /// <summary>
    /// Returns table and column names as instance methods for query building. Every column string
    /// equals the NPoco Column attribute on DTOBasic and the SchemaDef constant of the same column.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemSettings";
        }

        /// <summary>
        /// Passing true gives "SystemSettings.GUID"; the default false gives "GUID". The result is
        /// never quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns "Setting_Name", the underscored database name, not the property name
        /// SettingName. The same rule holds for every multi-word column in this class.
        /// </summary>
        public string FnSettingName(bool includeTableName = false)
        {
            string columnName = "Setting_Name";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        public string FnSettingValue(bool includeTableName = false)
        {
            string columnName = "Setting_Value";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// "Category" has no underscore, so the property name and the column name are the same. The
        /// qualified form is "SystemSettings.Category".
        /// </summary>
        public string FnCategory(bool includeTableName = false)
        {
            string columnName = "Category";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        public string FnSystemSettingDescription(bool includeTableName = false)
        {
            string columnName = "System_Setting_Description";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// FnDataType(true) gives "SystemSettings.Data_Type". The table prefix is joined with a
        /// single dot and no spaces.
        /// </summary>
        public string FnDataType(bool includeTableName = false)
        {
            string columnName = "Data_Type";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Together with FnMaxNumberValue, this returns the column for one of the two int bounds on
        /// DTOBasic: "Min_Number_Value" or "SystemSettings.Min_Number_Value".
        /// </summary>
        public string FnMinNumberValue(bool includeTableName = false)
        {
            string columnName = "Min_Number_Value";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }

        public string FnMaxNumberValue(bool includeTableName = false)
        {
            string columnName = "Max_Number_Value";
            if (includeTableName)
            {
                columnName = "SystemSettings." + columnName;
            }
            return columnName;
        }
    }
}
