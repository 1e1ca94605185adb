using System;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Helpers shared by the record services.
    /// </summary>
    public static class BaseRecord
    {
        static readonly DateTime UnixEpoch = new DateTime(1970, 1, 1);

        /// <summary>
        /// The time since 1970-01-01 of the value as stored (no time zone shift, as
        /// DATEDIFF(SECOND, '1970-01-01', ...) gives it in SQL): in seconds, or in milliseconds.
        /// </summary>
        public static long ConvertDateTimeToUnix(DateTime dateTime, bool milliseconds)
        {
            TimeSpan sinceEpoch = dateTime - UnixEpoch;
            return milliseconds ? (long)sinceEpoch.TotalMilliseconds : (long)sinceEpoch.TotalSeconds;
        }
    }
}
