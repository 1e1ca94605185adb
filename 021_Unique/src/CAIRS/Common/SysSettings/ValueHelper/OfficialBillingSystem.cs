using System;
using Unique.Framework.SystemSetting;
using BillingSystem = Unique.DTO.Table.Billing.OfficialBillingSystem;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Official Billing System" system setting: which billing system's menus the client shows.
    /// The setting is read when the object is created; a missing or unknown value reads as Classic.
    /// Hybrid runs classic and dynamic billing side by side, so both menu sets show.
    /// </summary>
    public class OfficialBillingSystem
    {
        public const string SettingName = "Official Billing System";

        private readonly BillingSystem m_value;

        public OfficialBillingSystem()
        {
            m_value = Parse(LoadStandard.GetString(SettingName, BillingSystem.Classic.ToString()));
        }

        /// <summary>
        /// A missing or unknown setting text reads as Classic.
        /// </summary>
        private static BillingSystem Parse(string settingValue)
        {
            BillingSystem value;
            return Enum.TryParse((settingValue ?? string.Empty).Trim(), true, out value) ? value : BillingSystem.Classic;
        }

        /// <summary>
        /// The given setting text when there is one, otherwise the value read at construction.
        /// </summary>
        private BillingSystem ValueOf(string settingValue)
        {
            return settingValue == null ? m_value : Parse(settingValue);
        }

        public static string SettingDescription()
        {
            return "The billing system in use: " + BillingSystem.Classic + ", " + BillingSystem.Dynamic + " or " + BillingSystem.Hybrid + " (classic and dynamic billing side by side).";
        }

        /// <summary>
        /// Classic and Hybrid show the classic billing menus.
        /// </summary>
        public bool ShowClassicMenus
        {
            get { return m_value == BillingSystem.Classic || m_value == BillingSystem.Hybrid; }
        }

        /// <summary>
        /// Dynamic and Hybrid show the dynamic billing menus. With settingValue, that setting text
        /// is judged instead of the one read at construction.
        /// </summary>
        public bool ShowDynamicMenus(string settingValue = null)
        {
            BillingSystem value = ValueOf(settingValue);
            return value == BillingSystem.Dynamic || value == BillingSystem.Hybrid;
        }

        /// <summary>
        /// Only Dynamic, not Hybrid: dynamic billing is the one billing system in use.
        /// </summary>
        public bool FullDynamicSystemOn(string settingValue = null)
        {
            return ValueOf(settingValue) == BillingSystem.Dynamic;
        }
    }
}
