using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The settings of a report that are kept apart from its standard definition, in the
    /// SystemMetadataMain row's JSONCustom.
    /// </summary>
    public class CustomConfig
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the settings back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public static CustomConfig DeserializeJSON(string jsonCustom)
        {
            return string.IsNullOrEmpty(jsonCustom) ? new CustomConfig() : Util.Builder.DeserializeObject<CustomConfig>(jsonCustom);
        }
    }
}
