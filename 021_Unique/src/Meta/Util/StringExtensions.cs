using Unique.Utilities;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Extension forms on text of the helpers the metadata code uses (ConvHelper, StringManip,
    /// Builder). On string, not object: VB classes importing this namespace would bind an
    /// unqualified call of an object extension to Me.
    /// </summary>
    public static class StringExtensions
    {
        /// <summary>The whole number the text holds, or null (empty text or not a number).</summary>
        public static int? TryInteger(this string value)
        {
            return ConvHelper.TryInteger(value);
        }

        /// <summary>The text, or "" for null.</summary>
        public static string ObjectToString(this string value)
        {
            return StringManip.ObjectToString(value);
        }

        /// <summary>The object the JSON text holds (a metadata item's JSONStandard, e.g.).</summary>
        public static T Object<T>(this string json)
        {
            return Builder.DeserializeObject<T>(json);
        }
    }
}
