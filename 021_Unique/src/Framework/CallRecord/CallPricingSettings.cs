using System;
using Unique.Framework.SystemSetting;

namespace Unique.Framework.CallRecord
{
    /// <summary>
    /// System settings the call pricing reads.
    /// </summary>
    public static class CallPricingSettings
    {
        public const string DigitsToRoundSettingName = "Digits to Round After Decimal";

        /// <summary>
        /// The "Digits to Round After Decimal" setting, held between 0 and 4 (its description: larger
        /// values count as 4, smaller as 0). Null when the setting is missing or not a number (NONE),
        /// which turns rounding off.
        /// </summary>
        public static byte? LoadDigitsToRoundSystemSetting()
        {
            int? digits = LoadStandard.GetInteger(DigitsToRoundSettingName);
            if (!digits.HasValue)
                return null;
            return (byte)Math.Max(0, Math.Min(4, digits.Value));
        }
    }
}
