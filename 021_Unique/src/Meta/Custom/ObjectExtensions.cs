using Unique.Utilities;

namespace Unique.Meta.Custom
{
    /// <summary>
    /// In Unique.Meta.Custom, not Unique.Utilities: VB classes importing Unique.Utilities would bind an unqualified ObjectToString(x) to Me.ObjectToString() and index its text.
    /// Extension forms of StringManip.ObjectToString and ConvHelper.TryBoolean, as Generate calls
    /// them on a constraint's extended-property values (which may be missing, i.e. null).
    /// </summary>
    public static class ObjectExtensions
    {
        /// <summary>The value's text, or "" for null.</summary>
        public static string ObjectToString(this object value)
        {
            return StringManip.ObjectToString(value);
        }

        /// <summary>The value as a boolean, or false when it is null or not a boolean.</summary>
        public static bool TryBoolean(this object value)
        {
            return ConvHelper.TryBoolean(value, false);
        }
    }
}
