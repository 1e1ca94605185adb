using System.Collections.Generic;
using Unique.Meta.DBSchema;

namespace Unique.Meta.Validation
{
    /// <summary>
    /// What a metadata item is validated with: the item itself and the schema definitions that
    /// already stand, by schema key.
    /// </summary>
    public class ValidationParams
    {
        public BaseMetaData MetadataItem { get; set; }

        public Dictionary<string, RootDefinition> ExistingSchema { get; set; }
    }
}
