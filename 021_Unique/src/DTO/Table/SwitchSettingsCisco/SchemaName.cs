/*
 * Returns the SwitchSettingsCisco table name and its six column names through instance methods.
 * Each Fn method returns the bare name by default, or puts "SwitchSettingsCisco." in front when
 * includeTableName is true, for places where a column must be qualified with its table.
 */
namespace Unique.DTO.Table.SwitchSettingsCisco
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSettingsCisco";
        }

        /// <summary>
        /// FnGUID() gives "GUID", and FnGUID(true) gives "SwitchSettingsCisco.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string column = "GUID";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string column = "SwitchGUID";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }

        /// <summary>
        /// The column names use underscores where the property names do not: the SyncOnlyChanges
        /// property maps to "Sync_Only_Changes".
        /// </summary>
        public string FnSyncOnlyChanges(bool includeTableName = false)
        {
            string column = "Sync_Only_Changes";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }

        public string FnSyncRegistrationLoginInformation(bool includeTableName = false)
        {
            string column = "Sync_Registration_Login_Information";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }

        public string FnSyncRegistrationExtensionMobility(bool includeTableName = false)
        {
            string column = "Sync_Registration_Extension_Mobility";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }

        /// <summary>
        /// FnSyncProductSpecificConfigurationLayout(true) gives
        /// "SwitchSettingsCisco.Sync_Product_Specific_Configuration_Layout".
        /// </summary>
        public string FnSyncProductSpecificConfigurationLayout(bool includeTableName = false)
        {
            string column = "Sync_Product_Specific_Configuration_Layout";
            if (includeTableName) column = "SwitchSettingsCisco." + column;
            return column;
        }
    }
}
