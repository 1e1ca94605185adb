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
    }
}
