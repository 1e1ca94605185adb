/*
 * Describes table-specific schema details: foreign keys, unique keys, indexes, change entries,
 * file group and a system-table flag. The constructor starts all four lists empty so they can be
 * added to without null checks.
 */
using System.Collections.Generic;
using Unique.Meta.DBTool;

namespace Unique.Meta.DBSchema
{
    public class TableDefinition
    {
        public TableDefinition()
        {
            ForeignKeyList = new List<ForeignKeyDefinition>();
            UniqueKeyList = new List<UniqueKeyDefinition>();
            IndexList = new List<IndexDefinition>();
            ChangesList = new List<SchemaTableViewChange>();
        }

        public List<ForeignKeyDefinition> ForeignKeyList { get; set; }

        public List<UniqueKeyDefinition> UniqueKeyList { get; set; }

        public List<IndexDefinition> IndexList { get; set; }

        public List<SchemaTableViewChange> ChangesList { get; set; }

        public string FileGroup { get; set; }

        public bool IsSystemTable { get; set; }
    }
}
