using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using SettingDTO = Unique.DTO.Table.SystemSettings.DTOBasic;
using SettingSchema = Unique.DTO.Table.SystemSettings.SchemaDef;

namespace Unique.Framework.SystemSetting
{
    /// <summary>
    /// Reads one system setting from the SystemSettings table by its name. A setting that is
    /// missing, empty or cannot be read as the asked type gives the default.
    /// </summary>
    public static class LoadStandard
    {
        public static string GetString(string settingName, string defaultValue = "")
        {
            SettingDTO setting = CommonQuery<SettingDTO>.TrySingle(settingName, SettingSchema.FdSettingName);
            if (setting == null || string.IsNullOrEmpty(setting.SettingValue))
            {
                return defaultValue;
            }
            return setting.SettingValue;
        }

        public static bool GetBoolean(string settingName, bool defaultValue = false)
        {
            return ConvHelper.TryStringToBoolean(GetString(settingName), defaultValue);
        }

        /// <summary>
        /// Null when the setting is missing or not a number.
        /// </summary>
        public static int? GetInteger(string settingName)
        {
            return ConvHelper.TryInteger(GetString(settingName));
        }

        public static int GetInteger(string settingName, int defaultValue)
        {
            return ConvHelper.TryInteger(GetString(settingName), defaultValue);
        }

        /// <summary>
        /// The setting's text in the database that daoManager reaches, for the database creator,
        /// which works on a database other than the configured one. Empty when the setting is
        /// missing.
        /// </summary>
        public static string GetSettingForDBCreator(IDAOManager daoManager, string settingName)
        {
            using (IConnectionManager connection = daoManager.CreateConnectionManager())
            {
                object value = connection.ExecuteScalar<object>(
                    "SELECT " + SettingSchema.FdSettingValue + " FROM " + SettingSchema.TableOrViewName + " WHERE " + SettingSchema.FdSettingName + " = @0",
                    settingName);
                return StringManip.ObjectToCStr(value);
            }
        }
    }
}
