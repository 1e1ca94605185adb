using Unique.Utilities;

namespace Unique.CAIRS.WPF.Helper
{
    /// <summary>
    /// Extension forms, on typed text, of the number checks of Unique.Utilities (Extensions.IsNumber,
    /// ConvHelper.TryInteger) that the numeric text boxes use.
    /// </summary>
    public static class TextInputExtensions
    {
        /// <summary>True when the text holds a number (Extensions.IsNumber).</summary>
        public static bool IsNumber(this string value)
        {
            return Extensions.IsNumber(value);
        }

        /// <summary>The whole number the text holds, or null (ConvHelper.TryInteger).</summary>
        public static int? TryInteger(this string value)
        {
            return ConvHelper.TryInteger(value);
        }
    }
}
