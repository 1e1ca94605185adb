using System;
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Counts, per table, the disconnect items of a delete plan (DeleteRefItem with Disconnect = 1)
    /// whose record the plan deletes anyway (an item of the same record and table with
    /// Disconnect = 0): such a record need not be disconnected first. Runs on the database that
    /// holds the plan.
    /// </summary>
    public class FindUneededDeleteRefItems
    {
        private Guid _DeleteRefGuid { get; set; }
        private Sql _Query { get; set; }

        public FindUneededDeleteRefItems(Guid deleteRefGuid)
        {
            _DeleteRefGuid = deleteRefGuid;
        }

        public void DataChangeQuery()
        {
            _Query = Sql.Builder.Append(@"SELECT DisconnectItem.TableName, COUNT(*) AS TableCountToRemove
                FROM DeleteRefItem AS DisconnectItem
                WHERE DisconnectItem.DeleteRefGUID = @0 AND DisconnectItem.Disconnect = 1
                AND EXISTS (SELECT 1 FROM DeleteRefItem AS DeleteItem
                    WHERE DeleteItem.DeleteRefGUID = @0 AND DeleteItem.Disconnect = 0
                    AND DeleteItem.RecordGUID = DisconnectItem.RecordGUID AND DeleteItem.TableName = DisconnectItem.TableName)
                GROUP BY DisconnectItem.TableName", _DeleteRefGuid);
        }

        public List<DeleteRefItemsToRemove> GetUneededRecords(CairsSqlServerDB db)
        {
            return db.Fetch<DeleteRefItemsToRemove>(_Query);
        }
    }
}
