using System.Collections.Generic;

namespace Unique.Framework.BulkChange.Definition
{
    /// <summary>
    /// A GUID field that a bulk change fills by lookup: Query returns the candidate records, the
    /// DependencyFields of each are matched against the imported values, and the matching
    /// record's GuidFieldName value goes into Field.
    /// </summary>
    public class DependencyFieldDefinition
    {
        public string Field { get; set; }
        public IEnumerable<SchemaField> DependencyFields { get; set; }
        public string Query { get; set; }
        public string GuidFieldName { get; set; }
    }
}
