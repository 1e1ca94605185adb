using System;

namespace Unique.Framework.GUIDSetting.Data
{
    /// <summary>
    /// One-call reads of the system GUID settings (SystemGUIDSetting).
    /// </summary>
    public static class StandardActions
    {
        /// <summary>The setting's GUID, or null when the key is missing or holds no GUID.</summary>
        public static Guid? LoadSettingValue(string settingKey)
        {
            using (LoadByKey command = new LoadByKey())
            {
                return command.LoadSettingValue(settingKey);
            }
        }
    }
}
