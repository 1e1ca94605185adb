/*
 * Lists the SwitchSettingsCisco table name and its six column names as constants; the strings
 * match the Column attributes on DTOBasic and the values SchemaName returns.
 */
namespace Unique.DTO.Table.SwitchSettingsCisco
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchSettingsCisco";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSyncOnlyChanges = "Sync_Only_Changes";
        public const string FdSyncRegistrationLoginInformation = "Sync_Registration_Login_Information";
        public const string FdSyncRegistrationExtensionMobility = "Sync_Registration_Extension_Mobility";
        public const string FdSyncProductSpecificConfigurationLayout = "Sync_Product_Specific_Configuration_Layout";
    }
}
