using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Meta.DBSchema;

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

        /// <summary>The source this one is joined to; null for the report's root source.</summary>
        public SingleSource ParentSource { get; set; }

        /// <summary>The relationship that joins this source to its parent source; null for the root.</summary>
        public ForeignKeyDefinition RelationshipToParent { get; set; }

        /// <summary>
        /// The path from the root down to this source by schema key and relationship, so two joins
        /// to the same table differ.
        /// </summary>
        public string GetIdentityPath()
        {
            var own = SchemaKey + (RelationshipToParent == null ? string.Empty : "(" + RelationshipToParent.GetIdentityKey() + ")");
            return ParentSource == null ? own : ParentSource.GetIdentityPath() + " > " + own;
        }

        /// <summary>The schema keys from the root down to this source: "Root > Parent > Table".</summary>
        public override string ToString()
        {
            return ParentSource == null ? SchemaKey : ParentSource + " > " + SchemaKey;
        }
    }
}
