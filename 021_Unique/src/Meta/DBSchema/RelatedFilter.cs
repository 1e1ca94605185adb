/*
 * A serializable filter attached to a field, pairing a list of filter fields with a relationship
 * filter type.
 */
using System;
using System.Collections.Generic;
using static Unique.Utilities.DBField;

namespace Unique.Meta.DBSchema
{
    [Serializable]
    public class RelatedFilter
    {
        public List<FilterField> FilterFields { get; set; }

        public SchemaRelationshipFilter.FilterType FilterType { get; set; }
    }
}
