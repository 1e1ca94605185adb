using System;
using Unique.Framework.SystemSetting;

namespace Unique.CAIRS.Common.SysSettings.ValueHelper
{
    /// <summary>
    /// The "Call Pricing Source" system setting: Standard prices calls from the standard rate
    /// tables (the legacy process), QTel5000 through QTel 5000 pricing, PricingGroup through the
    /// pricing groups. The setting is read when the object is created.
    /// </summary>
    public class CallPricingSource
    {
        public const string SettingName = "Call Pricing Source";
        public const string Standard = "Standard";
        public const string QTel5000 = "QTel5000";
        public const string PricingGroup = "PricingGroup";

        private readonly string m_value;

        public CallPricingSource()
        {
            m_value = LoadStandard.GetString(SettingName, Standard).Trim();
        }

        public static string SettingDescription()
        {
            return "How calls are priced: " + Standard + " (the standard rate tables), " + QTel5000 + " or " + PricingGroup + ".";
        }

        public bool UseOldProcess()
        {
            return string.Equals(m_value, Standard, StringComparison.OrdinalIgnoreCase);
        }

        public bool UseQTel5000()
        {
            return string.Equals(m_value, QTel5000, StringComparison.OrdinalIgnoreCase);
        }
    }
}
