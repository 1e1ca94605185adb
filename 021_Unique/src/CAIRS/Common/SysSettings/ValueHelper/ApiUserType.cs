using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "API User Type" system setting: whom the callers of the API log in as, a Subscriber or a
    /// system User.
    /// The setting is read when the object is created.
    /// </summary>
    public class ApiUserType
    {
        public const string SettingName = "API User Type";
        public const string Subscriber = "Subscriber";
        public const string User = "User";

        private readonly string m_value;

        public ApiUserType()
        {
            m_value = LoadStandard.GetString(SettingName, Subscriber).Trim();
        }

        public static string SettingDescription()
        {
            return "Whom the callers of the API log in as: " + Subscriber + " or " + User + " (a system user).";
        }

        /// <summary>An empty or unknown value counts as Subscriber.</summary>
        public bool IsSubscriber
        {
            get { return !IsUser; }
        }

        public bool IsUser
        {
            get { return string.Equals(m_value, User, StringComparison.OrdinalIgnoreCase); }
        }
    }
}
