using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The advanced pivot query of a report: the display field whose values become the columns
    /// (grouping) and the display field totalled in each of them.
    /// </summary>
    public class PivotSetup
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the setup back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public DisplayField GroupingField { get; set; }

        public DisplayField TotalField { get; set; }
    }
}
