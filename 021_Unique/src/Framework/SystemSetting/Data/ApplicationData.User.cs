using Unique.Framework.User;

namespace Unique.Framework.SystemSetting.Data
{
    public static partial class ApplicationData
    {
        /// <summary>
        /// The signed-in user's settings, as the server hands them over with the system settings
        /// (Maintenance.GetAllSystemSettings, "UserSettings"); the client reads and saves the
        /// user's menu favorites through them.
        /// </summary>
        public static UserSettingsModel UserSettings { get; set; }
    }
}
