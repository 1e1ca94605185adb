// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettingFeature
{
    /// <summary>
    /// Returns the table name and one column name for each DTOBasic property. Each string equals
    /// the matching SchemaDef constant and the matching NPoco Column attribute on DTOBasic, so a
    /// renamed column has to change in all three places.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SystemSettingFeature";
        }

        /// <summary>
        /// Passing true prefixes the table name and a dot: FnGUID(true) gives
        /// "SystemSettingFeature.GUID", and FnGUID() gives "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string columnName = "GUID";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Returns the underscored database name "Feature_Related_Setting", not the property name
        /// FeatureRelatedSetting; SQL text needs the database name.
        /// </summary>
        public string FnFeatureRelatedSetting(bool includeTableName = false)
        {
            string columnName = "Feature_Related_Setting";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }

        public string FnFeatureName(bool includeTableName = false)
        {
            string columnName = "Feature_Name";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// FnRequiredValueforFeature(true) gives "SystemSettingFeature.Required_Value_for_Feature".
        /// Neither the table nor the column part is bracketed or quoted.
        /// </summary>
        public string FnRequiredValueforFeature(bool includeTableName = false)
        {
            string columnName = "Required_Value_for_Feature";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }

        public string FnSuggestedValueforFeature(bool includeTableName = false)
        {
            string columnName = "Suggested_Value_for_Feature";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }

        /// <summary>
        /// Like the other Fn methods, this builds a new string on each call and keeps no state, so
        /// any SchemaName instance gives the same result.
        /// </summary>
        public string FnReasonIncludedforFeature(bool includeTableName = false)
        {
            string columnName = "Reason_Included_for_Feature";
            if (includeTableName)
            {
                columnName = "SystemSettingFeature." + columnName;
            }
            return columnName;
        }
    }
}
