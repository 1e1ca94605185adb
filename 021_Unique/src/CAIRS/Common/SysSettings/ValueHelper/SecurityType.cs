using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Security Type" system setting: how users log in to the client. Windows logs in by the
    /// Windows user name, Certificate by the client certificate, Mixed takes the certificate when
    /// one is present (with the Windows user name beside it) and the Windows user otherwise.
    /// The setting is read when the object is created.
    /// </summary>
    public class SecurityType
    {
        public const string SettingName = "Security Type";
        public const string Windows = "Windows";
        public const string Certificate = "Certificate";
        public const string Mixed = "Mixed";

        private readonly string m_value;

        public SecurityType()
        {
            m_value = LoadStandard.GetString(SettingName, Windows).Trim();
        }

        public static string SettingDescription()
        {
            return "How users log in: " + Windows + ", " + Certificate + " or " + Mixed + " (the certificate when one is present, else Windows).";
        }

        private bool Is(string value)
        {
            return string.Equals(m_value, value, StringComparison.OrdinalIgnoreCase);
        }

        public bool ServerUseMixed
        {
            get { return Is(Mixed); }
        }

        public bool ServerCertificateOnly
        {
            get { return Is(Certificate); }
        }

        public bool ServerUseCertificate
        {
            get { return Is(Certificate) || Is(Mixed); }
        }

        public bool ServerUseWindows
        {
            get { return Is(Windows) || Is(Mixed); }
        }
    }
}
