using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Vendor Media Import Menu Option" system setting: which vendor media import the menu
    /// offers, the Standard one (vendor media groups), the Advanced one, or Both.
    /// The callers pass the setting's text (the client cannot always read the setting itself).
    /// </summary>
    public class UseAdvancedMediaImport
    {
        public const string SettingName = "Vendor Media Import Menu Option";
        public const string Standard = "Standard";
        public const string Advanced = "Advanced";
        public const string Both = "Both";

        public static string SettingDescription()
        {
            return "Which vendor media import the menu offers: " + Standard + " (the vendor media import by groups), " + Advanced + " (the advanced vendor media import) or " + Both + ".";
        }

        private static bool Is(string settingValue, string value)
        {
            return string.Equals((settingValue ?? string.Empty).Trim(), value, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>An empty or unknown value counts as Standard.</summary>
        private static bool IsStandard(string settingValue)
        {
            return !Is(settingValue, Advanced) && !Is(settingValue, Both);
        }

        public bool ShowAdvancedMenu(string settingValue)
        {
            return Is(settingValue, Advanced) || Is(settingValue, Both);
        }

        public bool ShowBasicMenu(string settingValue)
        {
            return IsStandard(settingValue) || Is(settingValue, Both);
        }

        /// <summary>Whether new records may be added the old (standard) way.</summary>
        public bool AllowAddOld(string settingValue)
        {
            return ShowBasicMenu(settingValue);
        }
    }
}
