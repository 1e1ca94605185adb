using System;
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Adds to a delete plan the records of a child table that point at records the plan already
    /// deletes: one DeleteRefItem per child record (keyed by the child's first lookup field, with
    /// the parent record as AssociationGUID), to delete (disconnect 0) or to disconnect (1, naming
    /// the field to set to null). A record already in the plan for the table is not added again,
    /// so a walk through circular links ends.
    /// </summary>
    public class DeleteRefItemInsert
    {
        private Guid _DeleteRefGuid { get; set; }
        private string _Database { get; set; }

        public DeleteRefItemInsert(Guid deleteRefGuid, string database)
        {
            _DeleteRefGuid = deleteRefGuid;
            _Database = database;
        }

        public Sql DataChangeQuery(ChildTable table, List<string> keys, byte disconnect)
        {
            string db = QuoteIdentifier(_Database) + ".dbo.";
            string child = db + QuoteIdentifier(table.ReferencingTableName);
            string key = "Child." + QuoteIdentifier(keys[0]);
            string field = "Child." + QuoteIdentifier(table.ReferencingFieldName);
            return Sql.Builder.Append(" INSERT INTO " + db + @"DeleteRefItem (DeleteRefGUID, RecordGUID, AssociationGUID, TableName, DeleteSource, Disconnect, FieldToDisconnect)
                SELECT DISTINCT @0, " + key + ", ParentItem.RecordGUID, @1, @2, @3, @4" + @"
                FROM " + child + @" AS Child
                JOIN " + db + "DeleteRefItem AS ParentItem ON " + field + @" = ParentItem.RecordGUID
                WHERE ParentItem.DeleteRefGUID = @0 AND ParentItem.TableName = @5 AND ParentItem.Disconnect = 0
                AND " + key + @" IS NOT NULL
                AND NOT EXISTS (SELECT 1 FROM " + db + @"DeleteRefItem AS Existing
                    WHERE Existing.DeleteRefGUID = @0 AND Existing.TableName = @1 AND Existing.RecordGUID = " + key + @"
                    AND Existing.Disconnect = @3 AND ISNULL(Existing.FieldToDisconnect, '') = ISNULL(@4, '')) ",
                _DeleteRefGuid, table.ReferencingTableName, (byte)0, disconnect, disconnect == 1 ? table.ReferencingFieldName : null, table.ReferencedTableName);
        }

        private static string QuoteIdentifier(string name)
        {
            return "[" + (name ?? string.Empty).Replace("]", "]]") + "]";
        }
    }
}
