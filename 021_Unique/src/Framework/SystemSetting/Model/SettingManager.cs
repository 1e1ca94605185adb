using System;
using System.Collections.Generic;
using System.Data;
using Unique.Utilities;
using SettingDTO = Unique.DTO.Table.SystemSettings.DTOBasic;
using SettingSchema = Unique.DTO.Table.SystemSettings.SchemaDef;

namespace Unique.Framework.SystemSetting.Model
{
    /// <summary>
    /// A set of system settings by name (any case) with typed reads. A setting that is missing,
    /// empty or cannot be read as the asked type gives the default.
    /// </summary>
    [Serializable]
    public partial class SettingManager
    {
        private readonly Dictionary<string, string> m_values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        public SettingManager(IEnumerable<SettingDTO> settings)
        {
            foreach (SettingDTO setting in settings)
            {
                m_values[setting.SettingName] = setting.SettingValue;
            }
        }

        /// <summary>
        /// The settings in the rows of a SystemSettings table.
        /// </summary>
        public SettingManager(DataTable settingsTable)
        {
            foreach (DataRow row in settingsTable.Rows)
            {
                m_values[StringManip.ObjectToCStr(row[SettingSchema.FdSettingName])] = StringManip.ObjectToCStr(row[SettingSchema.FdSettingValue]);
            }
        }

        /// <summary>
        /// The revision of the server's metadata when the settings were loaded.
        /// </summary>
        public int ServerRevision { get; set; }

        public string GetString(string settingName, string defaultValue = "")
        {
            string value;
            if (settingName != null && m_values.TryGetValue(settingName, out value) && !string.IsNullOrEmpty(value))
            {
                return value;
            }
            return defaultValue;
        }

        public bool GetBool(string settingName, bool defaultValue)
        {
            return ConvHelper.TryStringToBoolean(GetString(settingName), defaultValue);
        }

        public int GetInt(string settingName, int defaultValue)
        {
            return ConvHelper.TryInteger(GetString(settingName), defaultValue);
        }
    }
}
