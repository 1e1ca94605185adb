using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.DBSchema;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A field of a report's source: the source (table or view) it comes from and its definition
    /// in that source's schema.
    /// </summary>
    public class FieldBase
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the field back
        /// (e.g. RemoveCustomSchema) does not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public SingleSource Source { get; set; }

        public FieldDefinition Definition { get; set; }

        /// <summary>
        /// "Source.Field": the source's schema key and the field's name, the way a view's columns
        /// are named when the database is read (MetaSync matches them).
        /// </summary>
        [JsonIgnore]
        public string FullyQualifiedName => Source?.SchemaKey + "." + Definition?.Name;

        /// <summary>The caption the field had in the report designer.</summary>
        public string Caption { get; set; }

        /// <summary>
        /// The source named by its path from the report's root ("Root > Parent > Table"), which
        /// tells two joins to the same table apart in messages.
        /// </summary>
        [JsonIgnore]
        public string AlternateSchemaName => Source?.ToString();

        /// <summary>
        /// The field with the whole path of sources (and the relationships) it is reached through.
        /// </summary>
        [JsonIgnore]
        public string SourcePath => Source?.GetIdentityPath() + "." + Definition?.Name;

        public override string ToString()
        {
            if (!string.IsNullOrEmpty(Caption)) return Caption;
            return Definition?.Caption ?? Definition?.Name ?? string.Empty;
        }
    }
}
