using System;

namespace Unique.Utilities
{
    /// <summary>
    /// Guid text checks under the names the metadata code uses; they hand on to GuidHelper and
    /// StringManip.
    /// </summary>
    public static class GuidRegex
    {
        /// <summary>Null when the text is no GUID.</summary>
        public static Guid? TryCastStringToGuid(string guidString)
        {
            return GuidHelper.TryCastGuid(guidString);
        }

        public static bool StringIsAGuid(string guidString)
        {
            return StringManip.IsGUID(guidString);
        }
    }
}
