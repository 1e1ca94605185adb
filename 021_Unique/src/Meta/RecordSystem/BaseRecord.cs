using System;

namespace Unique.Meta.RecordSystem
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

        /// <summary>
        /// The moment a Unix time in seconds (as text) stands for, without time zone shift: the
        /// reverse of ConvertDateTimeToUnix in seconds.
        /// </summary>
        public static DateTime ConvertUnixToDateTime(string unixTime)
        {
            return UnixEpoch.AddSeconds(long.Parse(unixTime));
        }
    }
}
