using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Report
{
    /// <summary>
    /// One table or view a report reads, named by its schema key.
    /// </summary>
    public class SingleSource
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the source back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public string SchemaKey { get; set; }
    }
}
