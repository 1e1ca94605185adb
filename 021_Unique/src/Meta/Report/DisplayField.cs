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

        /// <summary>The aggregate chosen for the field, as AggregateOptionList names it; empty for none.</summary>
        public string AggregateOption { get; set; }

        /// <summary>How the field joins the display field before it (CombineOptionList); empty for none.</summary>
        public string CombineOption { get; set; }

        /// <summary>The display format of the values (a .NET format string).</summary>
        public string Format { get; set; }

        /// <summary>The column heading chosen for the report; empty keeps the field's caption.</summary>
        public string CustomCaption { get; set; }

        public bool IncludeInHeading { get; set; }

        public string EditOption { get; set; }

        public int? GroupNumber { get; set; }

        /// <summary>The column width; null for the default.</summary>
        public int? Width { get; set; }

        /// <summary>The functions applied to the value, in order.</summary>
        public List<SingleFunction> Functions { get; set; }

        /// <summary>
        /// The field with the path of sources it is reached through and its aggregate: two display
        /// fields with the same path would show the same column.
        /// </summary>
        [JsonIgnore]
        public string FieldSourcePath => Field?.SourcePath + "|" + AggregateOption;

        /// <summary>The heading: the custom caption, else the field's caption or name.</summary>
        public override string ToString()
        {
            if (!string.IsNullOrEmpty(CustomCaption)) return CustomCaption;
            return Field?.ToString() ?? string.Empty;
        }
    }
}
