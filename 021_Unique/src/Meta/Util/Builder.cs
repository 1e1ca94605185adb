using System.Text;
using Newtonsoft.Json;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Keys and JSON text of metadata items.
    /// </summary>
    public static class Builder
    {
        /// <summary>
        /// The key form of a name: only its letters and digits, in their case. "Set Management"
        /// gives "SetManagement" and "Authorization Codes (accounting)" gives
        /// "AuthorizationCodesaccounting". With keepPeriods the dots of a dotted name stay.
        /// </summary>
        public static string CleanKey(string key, bool keepPeriods = false)
        {
            if (key == null) return null;
            var result = new StringBuilder(key.Length);
            foreach (char c in key)
            {
                if (char.IsLetterOrDigit(c) || (keepPeriods && c == '.'))
                {
                    result.Append(c);
                }
            }
            return result.ToString();
        }

        public static string SerializeObject(object value)
        {
            return JsonConvert.SerializeObject(value);
        }

        public static T DeserializeObject<T>(string json)
        {
            return JsonConvert.DeserializeObject<T>(json);
        }
    }
}
