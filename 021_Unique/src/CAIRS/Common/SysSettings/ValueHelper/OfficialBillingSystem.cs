using System;
using Unique.Framework.SystemSetting;
using BillingSystem = Unique.DTO.Table.Billing.OfficialBillingSystem;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Official Billing System" system setting: which billing system's menus the client shows.
    /// The setting is read when the object is created; a missing or unknown value reads as Classic.
    /// </summary>
    public class OfficialBillingSystem
    {
        public const string SettingName = "Official Billing System";

        private readonly BillingSystem m_value;

        public OfficialBillingSystem()
        {
            BillingSystem value;
            m_value = Enum.TryParse(LoadStandard.GetString(SettingName, BillingSystem.Classic.ToString()).Trim(), true, out value) ? value : BillingSystem.Classic;
        }

        public static string SettingDescription()
        {
            return "The billing system in use: " + BillingSystem.Classic + " or " + BillingSystem.Dynamic + ".";
        }

        public bool ShowClassicMenus
        {
            get { return m_value == BillingSystem.Classic; }
        }

        public bool ShowDynamicMenus
        {
            get { return m_value == BillingSystem.Dynamic; }
        }
    }
}
