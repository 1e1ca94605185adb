using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Report
{
    /// <summary>
    /// One field shown by a report: the field and the report's own settings for it.
    /// </summary>
    public class DisplayField
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the field back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public FieldBase Field { get; set; }

        /// <summary>
        /// Set by an administrator on the report: the field must be filled in wherever the report
        /// is used to edit its records.
        /// </summary>
        public bool RequiredByAdmin { get; set; }
    }
}
