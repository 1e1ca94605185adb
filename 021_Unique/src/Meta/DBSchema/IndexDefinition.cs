/*
 * Adds a list of non-indexed field names to an index definition, starting empty.
 */
using System.Collections.Generic;

namespace Unique.Meta.DBSchema
{
    public class IndexDefinition : IndexBaseDefinition
    {
        public IndexDefinition()
        {
            NonIndexedFieldList = new List<string>();
        }

        public List<string> NonIndexedFieldList { get; set; }
    }
}
