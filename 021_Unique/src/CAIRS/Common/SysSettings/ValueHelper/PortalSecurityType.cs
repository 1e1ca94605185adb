using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Portal Security Type" system setting: how subscribers log in to the subscriber portal,
    /// by client certificate, by Windows user name or by user name and password (Forms).
    /// The setting is read when the object is created.
    /// </summary>
    public class PortalSecurityType
    {
        public const string SettingName = "Portal Security Type";
        public const string Certificate = "Certificate";
        public const string Windows = "Windows";
        public const string Forms = "Forms";

        private readonly string m_value;

        public PortalSecurityType()
        {
            m_value = LoadStandard.GetString(SettingName, Certificate).Trim();
        }

        public static string SettingDescription()
        {
            return "How subscribers log in to the subscriber portal: " + Certificate + ", " + Windows + " or " + Forms + " (user name and password).";
        }

        private bool Is(string value)
        {
            return string.Equals(m_value, value, StringComparison.OrdinalIgnoreCase);
        }

        public bool ServerUseCertificate
        {
            get { return Is(Certificate); }
        }

        public bool ServerUseWindows
        {
            get { return Is(Windows); }
        }

        public bool ServerUseForms
        {
            get { return Is(Forms); }
        }
    }
}
