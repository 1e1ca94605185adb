using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Connectivity for Standard Sets" system setting: what connectivity of a standard set is
    /// kept on, its Directory number, the Set itself, or Both.
    /// The setting is read when the object is created.
    /// </summary>
    [Serializable]
    public class ConnectivityForStandardSets
    {
        public const string SettingName = "Connectivity for Standard Sets";
        public const string Directory = "Directory";
        public const string Set = "Set";
        public const string Both = "Both";

        private readonly string m_value;

        public ConnectivityForStandardSets()
        {
            m_value = LoadStandard.GetString(SettingName, Directory).Trim();
        }

        public static string SettingDescription()
        {
            return "What the connectivity of a standard set is kept on: " + Directory + " (its directory number), " + Set + " (the set) or " + Both + ".";
        }

        private bool Is(string value)
        {
            return string.Equals(m_value, value, StringComparison.OrdinalIgnoreCase);
        }

        public bool AllowForSets()
        {
            return Is(Set) || Is(Both);
        }

        /// <summary>An empty or unknown value counts as Directory.</summary>
        public bool AllowForDirectory()
        {
            return !Is(Set);
        }
    }
}
