using System;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Removes from a delete plan the disconnect items that FindUneededDeleteRefItems counts: those
    /// whose record the plan deletes anyway. Runs on the database that holds the plan.
    /// </summary>
    public class RemoveUneededDeleteRefItems
    {
        private Guid _DeleteRefGuid { get; set; }
        private Sql _Query { get; set; }

        public RemoveUneededDeleteRefItems(Guid deleteRefGuid)
        {
            _DeleteRefGuid = deleteRefGuid;
        }

        public void DataChangeQuery()
        {
            _Query = Sql.Builder.Append(@"DELETE DisconnectItem
                FROM DeleteRefItem AS DisconnectItem
                WHERE DisconnectItem.DeleteRefGUID = @0 AND DisconnectItem.Disconnect = 1
                AND EXISTS (SELECT 1 FROM DeleteRefItem AS DeleteItem
                    WHERE DeleteItem.DeleteRefGUID = @0 AND DeleteItem.Disconnect = 0
                    AND DeleteItem.RecordGUID = DisconnectItem.RecordGUID AND DeleteItem.TableName = DisconnectItem.TableName)", _DeleteRefGuid);
        }

        /// <summary>The number of items removed.</summary>
        public int RemoveUneededRecords(CairsSqlServerDB db)
        {
            return db.Execute(_Query);
        }
    }
}
