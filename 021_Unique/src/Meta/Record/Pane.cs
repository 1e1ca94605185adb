using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Record
{
    /// <summary>
    /// One pane (tab) of a record layout: the report or grid metadata it shows, by key, with the
    /// caption and description the tab and the report list show.
    /// </summary>
    public class Pane
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the pane back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        /// <summary>The key of the metadata (report) the pane shows.</summary>
        public string MetadataKey { get; set; }

        public string Caption { get; set; }

        public string Description { get; set; }
    }
}
