using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Utilities.Search;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A group of a report's search criteria: its fields and nested groups, joined by AND or OR.
    /// </summary>
    public class SearchGroup
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the group back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public SearchGroup()
        {
            Items = new List<SearchField>();
            Groups = new List<SearchGroup>();
        }

        /// <summary>How the fields and groups of this group are joined.</summary>
        public SearchOperator Operator { get; set; }

        public List<SearchField> Items { get; set; }

        public List<SearchGroup> Groups { get; set; }

        /// <summary>True when the group or a group under it holds a field.</summary>
        public bool HasItems()
        {
            return (Items != null && Items.Any()) || (Groups != null && Groups.Any(g => g != null && g.HasItems()));
        }
    }

    /// <summary>
    /// One criterion of a report's search: a field, the kind of comparison (a SearchTypes name:
    /// "Equal To", "Contains", "Between" ...) and the value or values compared to.
    /// </summary>
    public class SearchField
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the field back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public FieldBase Field { get; set; }

        /// <summary>The comparison, as Unique.Utilities.SearchTypes names it.</summary>
        public string SearchType { get; set; }

        public string Value { get; set; }

        /// <summary>The upper value of a "Between" comparison.</summary>
        public string Value2 { get; set; }

        /// <summary>The functions applied to the field's value before it is compared, in order.</summary>
        public List<SingleFunction> Functions { get; set; }

        public override string ToString()
        {
            return (Field?.ToString() ?? string.Empty) + " " + SearchType + " " + Value + (string.IsNullOrEmpty(Value2) ? string.Empty : " - " + Value2);
        }
    }
}
