using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;

namespace Unique.Meta.Report
{
    /// <summary>
    /// One field a report sorts its rows by.
    /// </summary>
    public class SortField
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the field back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public FieldBase Field { get; set; }

        public bool IsDescending { get; set; }

        /// <summary>The aggregate of the sorted value (AggregateOptionList), for reports that aggregate; empty for none.</summary>
        public string AggregateOption { get; set; }

        /// <summary>The functions applied to the value before sorting, in order.</summary>
        public List<SingleFunction> Functions { get; set; }

        public override string ToString()
        {
            return (Field?.ToString() ?? string.Empty) + (IsDescending ? " (descending)" : string.Empty);
        }
    }
}
